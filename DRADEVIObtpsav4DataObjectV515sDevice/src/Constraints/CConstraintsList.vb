' A typed list of CConstraintsInf, held by CConstraintsDataInf and built on CollectionBase. The
' Integer indexer and typed Add let XmlSerializer write and read it. Copy clones every element
' through CConstraintsInf.Copy, and Equals compares the elements position by position.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV515s.Device.Constraints")> _
    Public Class CConstraintsList
        Inherits CollectionBase

        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CConstraintsInf
            Get
                Return CType(List(index), CConstraintsInf)
            End Get
            Set(ByVal Value As CConstraintsInf)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CConstraintsInf) As Integer
            ' Returns the index the item was placed at, which equals Count before the call.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CConstraintsInf) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsInf)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CConstraintsInf)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CConstraintsInf) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CConstraintsList
            Dim retObj As New CConstraintsList()
            Dim idx As Integer
            ' With Count 0 the loop runs from 0 To -1 and does nothing, so an empty list copies to
            ' an empty list.
            For idx = 0 To Me.Count - 1
                retObj.Add(Me.Item(idx).Copy())
            Next
            Return retObj
        End Function

        Public Function Equals(ByVal objInfo As CConstraintsList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim idx As Integer
            For idx = 0 To Me.Count - 1
                ' Order matters: lists [a, b] and [b, a], where a and b are unequal, both have
                ' Count 2 but fail at idx 0. Entries must not be Nothing, because the element's
                ' Equals is called on them.
                If objInfo.Item(idx).Equals(Me.Item(idx)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace
