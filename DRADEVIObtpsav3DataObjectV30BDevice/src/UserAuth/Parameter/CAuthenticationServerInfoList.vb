' Typed list of authentication server entries built on CollectionBase. Copy and Equals go item by
' item through each entry's own Copy and Equals. IsError and IsEdited report True as soon as any
' entry reports it.
Namespace UserAuth.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
Public Class CAuthenticationServerInfoList
    Inherits Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
        Get
            Return CType(Me.List.Item(index), CAuthenticationServerInfo)
        End Get
        Set(ByVal Value As CAuthenticationServerInfo)
            Me.List.Item(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
        ' The inner list compares with Object.Equals, not the typed Equals overload, so IndexOf,
        ' Remove and Contains find an entry only by the same reference.
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CAuthenticationServerInfo)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
        Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' An empty list gives an empty copy, and every item is a separate copy.
    ''' </summary>
    Public Function Copy() As CAuthenticationServerInfoList
        Dim objNewInfo As New CAuthenticationServerInfoList
        For i As Integer = 0 To Me.Count - 1
            objNewInfo.Add(Me(i).Copy())
        Next
        Return objNewInfo
    End Function

    ''' <summary>
    ''' Order matters: two lists holding the same entries in different positions are unequal. Two
    ''' empty lists are equal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean

        'nothing case
        If objInfo Is Nothing Then
            Return False
        End If

        'count
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        'all item
        For i As Integer = 0 To Me.Count - 1
            ' Calls the entry's typed Equals, which ignores EditFlag.
            If objInfo.Item(i).Equals(Me(i)) = False Then
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Stops at the first entry in an error state; an empty list gives False.
    ''' </summary>
    Public Function IsError() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me(i).IsError Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Function IsEdited() As Boolean
        For i As Integer = 0 To Me.Count - 1
            If Me(i).IsEdited Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
End Namespace
