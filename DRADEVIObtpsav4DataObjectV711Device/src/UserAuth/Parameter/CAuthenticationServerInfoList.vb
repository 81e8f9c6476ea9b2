' A typed, ordered collection of authentication server entries on top of CollectionBase, which
' stores the items in its inner List. Copying and comparison are done entry by entry through each
' entry's own Copy and Equals. IsError and IsEdited answer whether any entry is in that state.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter


    ''' <summary>
    ''' Authentication Server information list
    ''' the list has any server information
    ''' </summary>
    <XmlType(TypeName:="AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase


        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                Return CType(Me.List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal value As CAuthenticationServerInfo)
                Me.List(index) = value
            End Set
        End Property


        ''' <summary>
        ''' IndexOf, Remove and Contains rely on the inner list's Object.Equals. Because the entry
        ''' type only overloads Equals, they match the same instance only, not an equal copy.
        ''' </summary>
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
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
        ''' Every entry is deep-copied, so changes to the new list's entries do not reach this list.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfoList
            Dim objInfo As New CAuthenticationServerInfoList

            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next

            Return objInfo
        End Function


        ''' <summary>
        ''' Returns False when the argument is Nothing or the counts differ. Comparison is
        ''' positional, so a reordered list is unequal. Each pair uses the argument's entry Equals,
        ''' which does not look at EditFlag.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean

            If objInfo Is Nothing Then
                Equals = False
                Exit Function
            Else
                If objInfo.Count <> Me.Count Then
                    Equals = False
                    Exit Function
                End If
            End If


            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Equals = False
                    Exit Function
                End If
            Next

            Equals = True
        End Function


        ''' <summary>
        ''' Stops at the first entry that reports an error. An empty list yields False.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).IsError = True) Then
                    IsError = True
                    Exit Function
                End If
            Next
            IsError = False
        End Function


        ''' <summary>
        ''' True when any entry is edited. New entries start NotRegistered, so a freshly added entry
        ''' makes this True.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To Me.Count - 1
                If (Me.Item(i).IsEdited = True) Then
                    IsEdited = True
                    Exit Function
                End If
            Next
            IsEdited = False
        End Function


    End Class

End Namespace
