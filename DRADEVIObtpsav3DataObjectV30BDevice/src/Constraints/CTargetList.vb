' Keeps an ordered, typed list of CTargetInf on CollectionBase so it serializes as an XML
' sequence. Copy and Equals rely on CTargetInf's own Copy and Equals, taking one item at a time.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV30B.Device.Constraints")> _
    Public Class CTargetList
        Inherits System.Collections.CollectionBase

        Public Default Property Item(ByVal index As Integer) As CTargetInf
            Get
                Return CType(List(index), CTargetInf)
            End Get
            Set(ByVal Value As CTargetInf)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTargetInf) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through the inner list, which compares with
        ''' Object.Equals. CTargetInf's typed Equals does not override that method, so these find an
        ''' item only by reference, not by equal content.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTargetInf) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removing an item that is not in the list raises ArgumentException from CollectionBase,
        ''' and passing Nothing raises ArgumentNullException.
        ''' </summary>
        Public Sub Remove(ByVal value As CTargetInf)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTargetInf) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each target is rebuilt by CTargetInf.Copy, so the copy and this list share no target
        ''' objects. An empty list copies to an empty list.
        ''' </summary>
        Public Function Copy() As CTargetList
            Dim copyTarget As New CTargetList()

            For i As Integer = 0 To MyBase.Count - 1
                copyTarget.Add(Me.Item(i).Copy())
            Next
            Return copyTarget
        End Function

        ''' <summary>
        ''' The lists are equal only with equal counts and pairwise-equal targets, compared position
        ''' by position. A Nothing argument gives False, and two empty lists are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTargetList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> MyBase.Count Then
                Return False
            End If
            With objInfo
                For i As Integer = 0 To MyBase.Count - 1
                    If .Item(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next
            End With
            Return True
        End Function

    End Class
End Namespace
