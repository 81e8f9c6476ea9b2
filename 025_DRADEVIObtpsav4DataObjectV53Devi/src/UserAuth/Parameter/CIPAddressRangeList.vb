' A typed list of CAddressRange items built on CollectionBase, whose inner List does the storage
' while these members add casts and typed wrappers. Copy builds a new list by copying each element
' through its own Copy. Equals compares two lists position by position.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' IP Address Range List
    ''' </summary>
    <XmlType(TypeName:="IPAddressRangeList")> _
    Public Class CIPAddressRangeList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The getter casts from Object. An index outside 0 to Count - 1 makes the inner list throw
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CAddressRange
            Get
                Return CType(MyBase.List(index), CAddressRange)
            End Get
            Set(ByVal value As CAddressRange)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position where the item was placed, which is the Count before the call.
        ''' </summary>
        Public Function Add(ByVal value As CAddressRange) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CAddressRange) As Integer
            Return List.IndexOf(value)
        End Function

        Public Shadows Sub Insert(ByVal index As Integer, ByVal value As CAddressRange)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAddressRange)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAddressRange) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CIPAddressRangeList
            Dim objCopy As New CIPAddressRangeList()
            Dim i As Integer
            ' When Count is 0 the loop body never runs and an empty list is returned.
            For i = 0 To Count - 1
                objCopy.Add(Me(i).Copy())
            Next
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CIPAddressRangeList) As Boolean
            Dim i As Integer
            If objInfo Is Nothing Then
                Return False
            End If
            ' Order matters: lists holding the same ranges in a different order are unequal, as
            ' are lists of different lengths.
            If Not objInfo.Count = Count Then
                Return False
            End If
            For i = 0 To Count - 1
                ' Each element's equality is decided by the other list's element, which is given
                ' this list's element as its argument.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class

End Namespace
