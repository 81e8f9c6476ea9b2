' Strongly typed list of Boolean values built on CollectionBase, which stores each value boxed as
' Object; the typed members forward to the inner list and convert back with CBool on read.
Namespace MaintenanceData
    Public Class CBooleanCollection
        Inherits CollectionBase

        Public Default Property Item(ByVal index As Integer) As Boolean
            Get
                Return CBool(List(index))
            End Get
            Set(ByVal Value As Boolean)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As Boolean) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As Boolean) As Integer
            ' Boxed Booleans compare by value, so IndexOf, Remove and Contains act on the first
            ' element equal to the argument; for example, Remove(True) on [False, True, True]
            ' leaves [False, True].
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Boolean)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Boolean)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Boolean) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CBooleanCollection
            Dim c As New CBooleanCollection

            Dim value As Boolean
            For Each value In Me.List
                c.Add(value)
            Next

            Return c
        End Function
    End Class
End Namespace
