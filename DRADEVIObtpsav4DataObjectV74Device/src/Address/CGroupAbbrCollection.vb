' A typed list of CGroupAbbr entries built on CollectionBase, which stores every entry in its
' inner List. The indexer and the Add, Insert, IndexOf, Remove and Contains wrappers accept and
' return CGroupAbbr. The class adds a deep Copy and an order-sensitive Equals. It also has scans
' over the entries: a count of Registered entries, whether any entry reports an error or an edit,
' and a lookup by GroupAbbrNo alone. Each scan goes through Item, so it sees entries in list
' order.
Imports System
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace Address
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

#Region "Declaration"
        '==========================================================================
        '   Declaration region
        '==========================================================================
        Public Const COUNT_MAX As Integer = 2000
#End Region

#Region "Constructor"
        '========================================================================
        ' Constructor region
        '========================================================================

#End Region

#Region "Property"
#End Region

#Region "ListControlMethod"
        '==========================================================================
        '	List control method region
        '==========================================================================
        ' Method of List control.
        '
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr
            Get
                ' The inner List holds Object values, so each read is cast back to CGroupAbbr. A
                ' slot that holds another type raises InvalidCastException here.
                Return DirectCast(Me.List(index), CGroupAbbr)
            End Get
            Set(ByVal Value As CGroupAbbr)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' The return value is the zero-based position given by the inner List, which is the old
        ''' Count. Adding to a list of 4 entries returns 4.
        ''' </summary>
        Public Function Add(ByVal value As CGroupAbbr) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CGroupAbbr)
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' This is a lookup in the inner List, not a match on GroupAbbrNo. Use ContainsKey to ask
        ''' whether an entry with a given number is present.
        ''' </summary>
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            Return Me.List.Contains(value)
        End Function
#End Region

#Region "CopyMethod"
        '==========================================================================
        '   Copy Method region
        '==========================================================================
        Public Function Copy() As CGroupAbbrCollection
            Dim c As CGroupAbbrCollection
            c = New CGroupAbbrCollection()

            ' Each entry is cloned through its own Copy. The new collection keeps the same order,
            ' and later edits to its entries do not reach this one. An empty source gives an empty
            ' collection.
            For i As Integer = 0 To Me.Count - 1
                c.Add(Me.Item(i).Copy)
            Next
            Return c
        End Function
#End Region

#Region "EqualMethod"
        '==========================================================================
        '   Equal Method region
        '==========================================================================
        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean
            ' A Nothing argument never equals an instance.
            If objInfo Is Nothing Then
                Return False
            End If
            ' Different sizes fail at once. Two empty collections pass this check, skip the loop
            ' and compare equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' Entries are compared by position, so the same entries in a different order are not
            ' equal. The argument's entry is the receiver of Equals.
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

#Region "PublicMethod"
        '==========================================================================
        '   Public Method region
        '==========================================================================
        ' Get number of registered group abbreviations.  
        '
        Public Function GetEntryCount() As Integer

            ' Only entries whose EditFlag is exactly Registered are counted. Flags Registered,
            ' Added, Registered give 2. An empty list gives 0.
            Dim myCount As Integer = 0
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    myCount = myCount + 1
                End If
            Next
            Return myCount
        End Function

        ' Check the incorrect data entry. 
        '
        Public Function IsError() As Boolean
            ' Returns True at the first entry whose IsError is True, without checking the rest. An
            ' empty collection yields False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function

        ' Check the edited data entry. 
        '
        Public Function IsEdited() As Boolean
            ' Same early exit as IsError, using each entry's IsEdited. Any one edited entry makes
            ' the whole collection count as edited.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function

        '
        ' *Description : Define target for comparing group abbreviation.
        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean
            Dim iCount As Integer = 0

            ' A missing target cannot match anything.
            If target Is Nothing Then

                Return False
            End If

            ' A target with no number, or an empty one, is treated as not present rather than
            ' matched against entries that also lack a number.
            If target.GroupAbbrNo Is Nothing OrElse target.GroupAbbrNo.Equals("") Then

                Return False
            End If

            ' Compare the entry numbers.
            For iCount = 0 To Me.Count - 1
                ' Only GroupAbbrNo is compared, with String.Equals, which is an exact,
                ' case-sensitive match. Other fields of the target are ignored, so a target that
                ' differs in every other field still counts as present.
                If target.GroupAbbrNo.Equals(Me.Item(iCount).GroupAbbrNo) Then

                    Return True
                End If
            Next

            Return False
        End Function
#End Region

    End Class
End Namespace
