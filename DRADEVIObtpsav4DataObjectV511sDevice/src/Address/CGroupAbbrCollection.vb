' Keeps a typed list of CGroupAbbr entries on top of CollectionBase, so every member hands off to
' the inherited List and its checks. Copy and the Equals overload walk the items in order and rely
' on each entry's own Copy and Equals. GetEntryCount, IsError and IsEdited each apply one
' per-entry check across the whole list. ContainsKey looks entries up by their GroupAbbrNo value
' rather than by object reference.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.Parameter

Namespace Address

<XmlType(Namespace:="DataObjectV511s.Device.Address")> Public Class CGroupAbbrCollection
    Inherits CollectionBase

    Public Const COUNT_MAX As Integer = 2000

    Public Sub New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As CGroupAbbr
        Get
            ' An index outside 0 to Count-1 makes CollectionBase throw
            ' ArgumentOutOfRangeException; it does not return Nothing.
            Return CType(List(index), CGroupAbbr)
        End Get
        Set(ByVal value As CGroupAbbr)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CGroupAbbr) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CGroupAbbr)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CGroupAbbr) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' The new list holds each entry's copy, made by CGroupAbbr.Copy, in the same order, and never
    ''' the original objects.
    ''' </summary>
    Public Function Copy() As CGroupAbbrCollection
        Dim oInstance As New CGroupAbbrCollection
        For index As Integer = 0 To Me.Count - 1
            oInstance.Add(Me.Item(index).Copy())
        Next
        Return oInstance
    End Function

    ''' <summary>
    ''' This is an Overloads, not an Overrides, so a call through an Object reference still uses
    ''' reference equality. Order matters: the lists A,B and B,A compare unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For index As Integer = 0 To Me.Count - 1
            If Not objInfo.Item(index).Equals(Me.Item(index)) Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Function GetEntryCount() As Integer
        Dim iCount As Integer = 0
        For index As Integer = 0 To Me.Count - 1
            ' Only entries flagged Registered are counted. With three items of which two are
            ' Registered, the result is 2.
            If Me.Item(index).EditFlag = EEditFlag.Registered Then
                iCount += 1
            End If
        Next
        Return iCount
    End Function

    Public Function IsError() As Boolean
        For index As Integer = 0 To Me.Count - 1
            If Me.Item(index).IsError() Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function IsEdited() As Boolean
        For index As Integer = 0 To Me.Count - 1
            If Me.Item(index).IsEdited() Then
                Return True
            End If
        Next
        Return False
    End Function

#Region " プロパティ制約を受ける部分の実装 "

    Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean

        If target Is Nothing Then Return False
        ' An entry without a GroupAbbrNo is never treated as already present, even when other
        ' entries also lack one.
        If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then Return False
        For index As Integer = 0 To Me.Count - 1
            If (target.GroupAbbrNo.Equals(Me.Item(index).GroupAbbrNo)) Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

End Class

End Namespace
