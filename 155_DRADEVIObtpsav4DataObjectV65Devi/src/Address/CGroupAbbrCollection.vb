' Keeps an ordered list of CGroupAbbr entries on CollectionBase. It builds copies from each
' entry's Copy, compares lists position by position, and counts or checks errors and edits across
' the entries. ContainsKey finds an entry by GroupAbbrNo, whereas Contains, IndexOf and Remove
' match the exact object.
Namespace Address
#Region "Access from DataObjectV*."

''' --------------------------------------------------------------------------------------------------------
''' <summary>The class defines Address Configuration Info.</summary>
''' --------------------------------------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV65.Device.Address")> _
Public Class CGroupAbbrCollection
    Inherits System.Collections.CollectionBase

#Region "Fields"

    ''' <summary>Limitation count of Collection. Set "0"(Zero) for no limitless.</summary>
    Public Const COUNT_MAX As Integer = 2000

#End Region

#Region "Property"

    Default Public Property Item(ByVal index As Integer) As CGroupAbbr
        Get
            Return CType(Me.List.Item(index), CGroupAbbr)
        End Get
        Set(ByVal value As CGroupAbbr)
            Me.List.Item(index) = CType(CType(value, CGroupAbbr), CGroupAbbr)
        End Set
    End Property

#End Region

#Region "Methods"

    ' -------------------------------------------------------------------------------
    ' Access from DataObjectV*.Converter
    ' -------------------------------------------------------------------------------

    Public Function Add(ByVal value As CGroupAbbr) As Integer
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
        ' CGroupAbbr only adds an Equals(CGroupAbbr) and does not override Object.Equals, so the
        ' underlying list matches by reference, and a separate copy with identical values is not
        ' found. The same holds for Contains and Remove.
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CGroupAbbr)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CGroupAbbr) As Boolean
        ' If value is not of type AbbrDatail, this will return false.

        Return List.Contains(value)
    End Function

#End Region

#Region "Methods"

    ''' <summary>Copy Constructor.</summary>
    Public Function Copy() As CGroupAbbrCollection
        Dim objNew As New CGroupAbbrCollection

        Dim Loop_ As Integer
        For Loop_ = 0 To Me.Count - 1
            ' The new list holds each entry's Copy in the same order, so replacing a property of
            ' an entry in the copy leaves this list's entry unchanged.
            objNew.Add(Me.Item(Loop_).Copy())
        Next


        Return objNew
    End Function

    ''' <summary>Compare Object.</summary>
    Public Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
        ' Nothing compares unequal, and lists of different lengths are rejected before any entry
        ' is compared.
        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim Loop_ As Integer
        For Loop_ = 0 To Me.Count - 1
            ' Order matters, and each pair is compared with CGroupAbbr.Equals, which ignores
            ' EditFlag, so two lists that differ only in edit states are equal.
            If Not objInfo.Item(Loop_).Equals(Me.Item(Loop_)) Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>Get Abbr Count From Collection</summary>
    Public Function GetEntryCount() As Integer
        Dim EntryCount As Integer = 0
        Dim Loop_ As Integer
        For Loop_ = 0 To Me.Count - 1
            ' Only Registered entries are counted; Appended and Modified entries are not, even
            ' though CGroupAbbr.IsEntry treats them as entries.
            If Me.Item(Loop_).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then
                EntryCount = EntryCount + 1
            End If
        Next

        Return EntryCount
    End Function

    ''' <summary>Check if Error exists.</summary>
    Public Function IsError() As Boolean
        Dim bRet As Boolean

        Dim Loop_ As Integer
        For Loop_ = 0 To Me.Count - 1
            ' Returns True at the first entry in an error state; an empty list gives False.
            bRet = Me.Item(Loop_).IsError()
            If bRet = True Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>Common Interface : Check if Data is Edited.</summary>
    Public Function IsEdited() As Boolean
        Dim bRet As Boolean

        Dim Loop_ As Integer
        For Loop_ = 0 To Me.Count - 1
            ' Exits early in the same way for edits, and Deleted entries count as edits here.
            bRet = Me.Item(Loop_).IsEdited()
            If bRet = True Then
                Return True
            End If
        Next

        Return False
    End Function

#End Region

    Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean

        If target Is Nothing Then
            Return False
        End If

        ' A target with no number cannot match, so it returns False before scanning.
        If target.GroupAbbrNo Is Nothing OrElse _
           target.GroupAbbrNo.Equals("") Then
            Return False
        End If

        For i As Integer = 0 To Me.Count - 1
            ' Matches on the number alone with an exact string comparison, so an entry with the
            ' same number but different other values still counts as contained.
            If target.GroupAbbrNo.Equals(Me.Item(i).GroupAbbrNo) Then
                Return True
            End If
        Next

        Return False

    End Function

End Class

#End Region

End Namespace
