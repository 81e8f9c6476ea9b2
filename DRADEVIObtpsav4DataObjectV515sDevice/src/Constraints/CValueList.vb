' A typed CollectionBase list of CValueInf, used by CTriggerInf and CTargetInf for list-form
' values. It has the Integer indexer and typed Add that XmlSerializer needs. Copy clones each
' entry through CValueInf.Copy, so the new list holds new CTargetValue holders. Equals compares
' entries pairwise by position.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV515s.Device.Constraints")> _
    Public Class CValueList
        Inherits CollectionBase

        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CValueInf
            Get
                Return CType(List(index), CValueInf)
            End Get
            Set(ByVal Value As CValueInf)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CValueInf) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CValueInf) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CValueInf)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CValueInf) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CValueList
            Dim retObj As New CValueList()
            Dim idx As Integer
            For idx = 0 To Me.Count - 1
                ' Entries are copied in index order, so the copy keeps the same order that Equals
                ' later checks.
                retObj.Add(Me.Item(idx).Copy())
            Next
            Return retObj
        End Function

        Public Function Equals(ByVal objInfo As CValueList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim idx As Integer
            For idx = 0 To Me.Count - 1
                ' Compares the wrapped strings at each index. For example, ["A","B"] against
                ' ["A","C"] passes idx 0 and returns False at idx 1. No entry may be Nothing.
                If objInfo.Item(idx).Equals(Me.Item(idx)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace
