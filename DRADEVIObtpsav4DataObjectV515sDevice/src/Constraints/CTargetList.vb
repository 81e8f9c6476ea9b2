' A typed CollectionBase list of CTargetInf, with an Integer indexer and a typed Add so
' XmlSerializer can round-trip it. Copy clones each target in order through CTargetInf.Copy, and
' Equals compares targets pairwise by position.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV515s.Device.Constraints")> _
    Public Class CTargetList
        Inherits CollectionBase

        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CTargetInf
            Get
                Return CType(List(index), CTargetInf)
            End Get
            Set(ByVal Value As CTargetInf)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTargetInf) As Integer
            ' Returns the new item's index, which equals Count before the call.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CTargetInf) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTargetInf)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTargetInf) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CTargetList
            Dim retObj As New CTargetList()
            Dim idx As Integer
            For idx = 0 To Me.Count - 1
                retObj.Add(Me.Item(idx).Copy())
            Next
            Return retObj
        End Function

        Public Function Equals(ByVal objInfo As CTargetList) As Boolean
            ' A Nothing argument gives False, and so does a Count mismatch, before any element is
            ' touched.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim idx As Integer
            For idx = 0 To Me.Count - 1
                ' Position-sensitive: the same targets in a different order compare unequal. Two
                ' empty lists skip the loop and are equal.
                If objInfo.Item(idx).Equals(Me.Item(idx)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace
