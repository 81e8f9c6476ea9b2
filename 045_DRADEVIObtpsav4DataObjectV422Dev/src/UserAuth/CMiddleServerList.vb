' Strongly typed list of CMiddleServerControl items built on CollectionBase, whose protected List
' holds the elements. Each member casts or passes through to that list, Copy duplicates each
' element through its own Copy in index order, and Equals compares the counts and then the items
' position by position.
Imports System
Imports System.Collections
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter

Namespace UserAuth

<XmlType([Namespace]:="DataObjectV422.Device.UserAuth")> _
Public Class CMiddleServerList
    Inherits System.Collections.CollectionBase


    Public Sub New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
        Get
            ' An index outside 0 to Count-1 raises ArgumentOutOfRangeException from the underlying
            ' list.
            Return CType(List(index), CMiddleServerControl)
        End Get
        Set(ByVal value As CMiddleServerControl)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CMiddleServerControl) As Integer
        ' Returns the zero-based position of the new item, so the first Add returns 0.
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CMiddleServerControl)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
        Return (List.Contains(value))
    End Function

    Public Function Copy() As CMiddleServerList
        Dim objTarget As New CMiddleServerList

        For intIndex As Integer = 0 To Me.Count - 1
            objTarget.Add(Me.Item(intIndex).Copy)
        Next

        Return objTarget

    End Function

    Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean

        If (objInfo Is Nothing) = True Then
            Return False
        End If

        ' A different count ends the check early; otherwise items are compared pairwise by index,
        ' calling Equals on the other list's item. Order therefore matters, and two empty lists
        ' are equal.
        If objInfo.Count <> Me.Count Then
            Return False
        Else
            For intIndex As Integer = 0 To Me.Count - 1
                If objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False Then
                    Return False
                End If
            Next

            Return True
        End If

    End Function


End Class
End Namespace
