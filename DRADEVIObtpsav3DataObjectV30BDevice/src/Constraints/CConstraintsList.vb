' Keeps an ordered, typed list of CConstraintsInf items on top of CollectionBase, so XmlSerializer
' can read and write it as a sequence in the constraints namespace. Copy and Equals walk the items
' by position and hand each one to that item's own Copy or Equals.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV30B.Device.Constraints")> _
    Public Class CConstraintsList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' The index must be 0 to Count-1, or the inner list throws ArgumentOutOfRangeException.
        ''' The setter goes through CollectionBase validation, which refuses Nothing.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CConstraintsInf
            Get
                Return CType(List(index), CConstraintsInf)
            End Get
            Set(ByVal Value As CConstraintsInf)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CConstraintsInf) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CConstraintsInf) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsInf)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CConstraintsInf)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CConstraintsInf) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds the new list from each item's own Copy, so its depth is whatever
        ''' CConstraintsInf.Copy gives. An empty list yields an empty copy.
        ''' </summary>
        Public Function Copy() As CConstraintsList
            Dim copyTarget As New CConstraintsList()

            For i As Integer = 0 To MyBase.Count - 1
                copyTarget.Add(Me.Item(i).Copy())
            Next
            Return copyTarget
        End Function

        ''' <summary>
        ''' The lists are equal only when the counts match and the items are pairwise equal at each
        ''' index, so the same items in another order compare unequal. A Nothing argument gives
        ''' False.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConstraintsList) As Boolean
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
