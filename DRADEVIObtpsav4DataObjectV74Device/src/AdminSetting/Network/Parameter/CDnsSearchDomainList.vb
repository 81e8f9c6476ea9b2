' Typed collection of CDnsSearchDomain entries built on CollectionBase, whose inner List does the
' storage while these wrappers cast and forward. Copy and Equals work element by element through
' the entry class's own Copy and Equals, so the order of entries matters.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CDnsSearchDomainList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CDnsSearchDomain
            Get
                Return CType(List.Item(index), CDnsSearchDomain)
            End Get
            Set(ByVal Value As CDnsSearchDomain)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CDnsSearchDomain) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match through each element's Object.Equals, as ArrayList
        ''' defines it, not through the typed Equals of CDnsSearchDomain.
        ''' </summary>
        Public Function IndexOf(ByVal value As CDnsSearchDomain) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CDnsSearchDomain)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CDnsSearchDomain)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CDnsSearchDomain) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Each entry is duplicated with CDnsSearchDomain.Copy, so editing the returned list or its
        ''' items leaves this one untouched. An empty list gives an empty copy.
        ''' </summary>
        Public Function Copy() As CDnsSearchDomainList
            Dim objList As New CDnsSearchDomainList()
            For num As Integer = 0 To Count - 1
                objList.Add(Item(num).Copy())
            Next
            Return objList
        End Function

        ''' <summary>
        ''' Lists are equal only when their counts match and the entries at each position are equal,
        ''' so [a, b] against [b, a] is False. A Nothing argument gives False instead of throwing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDnsSearchDomainList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If Not (objInfo.Count = Count) Then
                Return False
            End If
            For num As Integer = 0 To Count - 1
                If objInfo.Item(num).Equals(Item(num)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
