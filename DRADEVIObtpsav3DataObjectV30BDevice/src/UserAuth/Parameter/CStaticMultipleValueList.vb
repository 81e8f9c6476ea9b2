' Typed list of strings on CollectionBase, where each typed member casts to or from the inner
' untyped list. Copy builds a new list of the same strings, and Equals compares the two lists
' position by position.
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleValueList
        Inherits CollectionBase

        Public Default Property Item(ByVal index As Integer) As String
            Get
                Return CType(List(index), String)
            End Get
            Set(ByVal mpnValue As String)
                List(index) = mpnValue
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Unlike the object lists in this namespace, IndexOf, Contains and Remove compare by
        ''' string value, since String overrides Equals. Remove drops only the first match.
        ''' </summary>
        Public Function IndexOf(ByVal value As String) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CStaticMultipleValueList
            Dim myClone As New CStaticMultipleValueList
            For i As Integer = 0 To Count - 1 Step 1
                ' Adding the same string references is enough for independence, because strings
                ' are immutable.
                myClone.Add(Item(i))
            Next
            Return myClone
        End Function

        Public Function Equals(ByVal objInfo As CStaticMultipleValueList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Count - 1 Step 1
                ' The comparison is case-sensitive and ordinal, so "A" and "a" differ. A Nothing
                ' entry in objInfo makes the call throw.
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
