' Holds an ordered, typed list of CAuthenticationUser entries for XML serialization, built on
' CollectionBase. Each typed member passes straight to the inner List, whose validation rejects
' Nothing, so every stored entry is a real object. Copy and Equals walk the entries by index and
' leave each entry to CAuthenticationUser's own Copy and Equals.
Option Explicit On

Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminSetting.Network.Parameter")> _
    Public Class CAuthenticationUserList
        Inherits System.Collections.CollectionBase

        Default Public Property Item(ByVal index As Integer) As CAuthenticationUser
            Get
                Return CType(List(index), CAuthenticationUser)
            End Get
            Set(ByVal value As CAuthenticationUser)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CAuthenticationUser) As Integer
            ' Returns the position the entry was placed at, which is the Count before the call.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CAuthenticationUser) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAuthenticationUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationUser) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Builds a new list holding each entry's Copy result, in the same order as this one.
        ''' </summary>
        Public Function Copy() As CAuthenticationUserList
            Dim ListCopy As New CAuthenticationUserList
            For i As Integer = 0 To Me.Count - 1
                ListCopy.Add(Me.Item(i).Copy)
            Next
            Return ListCopy
        End Function

        ''' <summary>
        ''' Order matters: the same users in another order are unequal. Nothing or a different Count
        ''' gives False, and two empty lists are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationUserList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace
