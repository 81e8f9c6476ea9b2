' Keeps an ordered list of CGroupAbbr entries on top of CollectionBase, with typed add, insert,
' lookup and removal, and whole-list Copy and Equals that hand each element to CGroupAbbr's own
' Copy and Equals in index order. The count and state methods read each entry's EditFlag, directly
' or through CGroupAbbr's IsError and IsEdited. ContainsKey finds an entry by its GroupAbbrNo
' rather than by object identity.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Namespace Address

<XmlType(Namespace:="DataObjectV521.Device.Address")> Public Class CGroupAbbrCollection
        Inherits CollectionBase


    ''' <summary>
    ''' Upper bound on entries, exposed to callers; Add and Insert here do not check it.
    ''' </summary>
    Public Const COUNT_MAX As Integer = 2000

    '#######################################################
    '### Constructor
    '#######################################################
    Public Sub New()

    End Sub

    '#######################################################
    '### Method( List )
    '#######################################################
    Default Public Property Item(ByVal index As Integer) As CGroupAbbr
        Get
            ' DirectCast expects a CGroupAbbr in the slot; an out-of-range index raises
            ' ArgumentOutOfRangeException.
            Dim obj As CGroupAbbr = DirectCast(List(index), CGroupAbbr)
            Return (obj)
        End Get
        Set(ByVal Value As CGroupAbbr)
            List(index) = Value
        End Set
    End Property
    Public Function Add(ByVal value As CGroupAbbr) As Integer
        Dim istab As Integer = List.Add(value)
        Return (istab)
    End Function
    Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
        ' IndexOf, Remove and Contains go through Object.Equals(Object), which CGroupAbbr does not
        ' override, so they match the same object instance, not an entry with equal contents;
        ' ContainsKey matches by group number instead.
        Dim ifind As Integer = List.IndexOf(value)
        Return (ifind)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CGroupAbbr)
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CGroupAbbr) As Boolean
        Dim ifind As Boolean = List.Contains(value)
        Return (ifind)
    End Function

    '#######################################################
    '### Method ( ICopyPastable )
    '#######################################################
    Public Function Copy() As CGroupAbbrCollection
        Dim objPastLoc As New CGroupAbbrCollection()
        For ii As Integer = 0 To Count - 1
            ' Each element's Copy result is added in the original order.
            objPastLoc.Add(Me.Item(ii).Copy)
        Next ii
        Copy = objPastLoc
    End Function

    Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
        ' Order-sensitive and uses CGroupAbbr.Equals, which ignores EditFlag, so two lists with
        ' the same contents in different edit states compare equal.
        If (objInfo Is Nothing) Then Return (False)
        If (objInfo.Count <> Me.Count) Then Return (False)
        For ii As Integer = 0 To Count - 1
            If (Not objInfo.Item(ii).Equals(Me.Item(ii))) Then Return (False)
        Next ii
        Return (True)
    End Function
    '#######################################################
    '### Ex-Method ( CGroupAbbrCollection )
    '#######################################################
    Public Function GetEntryCount() As Integer
        '====== Count entry ======
        Dim iret As Integer = 0
        For ii As Integer = 0 To Count - 1
            ' Only Registered entries count; Appended or Modified ones do not, even though
            ' CGroupAbbr.IsEntry treats them as entries.
            If (Me.Item(ii).EditFlag = CEnumDefine.EEditFlag.Registered) Then
                iret += 1
            Else
            End If
        Next ii
        GetEntryCount = iret
    End Function


    Public Function IsError() As Boolean
        For ii As Integer = 0 To Count - 1
            ' Stops at the first entry in OnError or OnErrorDuplicate; an empty list gives False.
            If (Me.Item(ii).IsError()) Then
                IsError = True
                Exit Function
            Else
            End If
        Next ii
        IsError = False
        Exit Function
    End Function

    Public Function IsEdited() As Boolean
        For ii As Integer = 0 To Count - 1
            ' True at the first Modified, Appended or Deleted entry; an empty list gives False.
            If (Me.Item(ii).IsEdited()) Then
                IsEdited = True
                Exit Function
            Else
            End If
        Next ii
        IsEdited = False
        Exit Function
    End Function

    Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
        If target Is Nothing Then Return False
        ' A Nothing target, or one with a Nothing or empty GroupAbbrNo, is never found, even if
        ' the list holds entries with empty numbers.
        If (target.GroupAbbrNo Is Nothing) OrElse target.GroupAbbrNo.Equals("") Then Return False
        Dim i As Integer = 0
        While i < Me.Count
            ' First match on ordinal, case-sensitive equality of GroupAbbrNo, so 7 and 007 count
            ' as different keys.
            If target.GroupAbbrNo.Equals(Me(i).GroupAbbrNo) Then Return True
            i = i + 1
        End While
        Return False
    End Function


End Class


End Namespace
