' Holds an ordered, XML-serializable list of CLdapServer objects built on CollectionBase, with
' typed wrappers over its inner List. Copy produces a new list filled with each server's own Copy.
' Equals compares the two lists position by position through each server's typed Equals.
Namespace AdminSetting.Network.Parameter
    ''' <summary>XML_LDAP ServerList</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CLDAPServerList
        Inherits System.Collections.CollectionBase

        ''' <summary>Constructor</summary>
        Public Sub New()
        End Sub


        ''' <summary>Access the item of the instance.</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Server")> _
        Default Public Property Item(ByVal index As Integer) As CLdapServer
            Get
                ' DirectCast needs the stored object to be a CLdapServer. An index outside 0 to
                ' Count-1 makes the inner list throw ArgumentOutOfRangeException.
                Return (DirectCast(Me.List(index), CLdapServer))
            End Get
            Set(ByVal Value As CLdapServer)
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>Add one instance.</summary>
        Public Function Add(ByVal value As CLdapServer) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>Identify the index of the instance.</summary>
        Public Function IndexOf(ByVal value As CLdapServer) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>Insert one instance.</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CLdapServer)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>Remove one instance.</summary>
        Public Sub Remove(ByVal value As CLdapServer)
            ' Remove, IndexOf and Contains match through Object.Equals(Object) rather than the
            ' typed Equals overload, and Remove takes out only the first match.
            Me.List.Remove(value)
        End Sub

        ''' <summary>Identify if it is included.</summary>
        Public Function Contains(ByVal value As CLdapServer) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>Copy the instance.</summary>
        Public Function Copy() As CLDAPServerList
            Dim objNew As New CLDAPServerList
            For cnt As Integer = 0 To Me.Count - 1
                objNew.Add(Me.Item(cnt).Copy)
            Next
            Return (objNew)
        End Function

        ''' <summary>Match the contents of and the instance.</summary>
        Public Overloads Function Equals(ByVal objInfo As CLDAPServerList) As Boolean
            Dim pos As Integer

            ' A Nothing argument makes the lists unequal instead of raising an error. Lists of
            ' different length fail before any element is compared.
            If (objInfo Is Nothing) Then
                Return (False)
            End If
            If (objInfo.Count <> Me.Count) Then
                Return (False)
            End If
            For pos = 0 To Me.Count - 1
                ' Calls the argument's element Equals with this list's element at the same index,
                ' so identical servers in another order make the lists unequal.
                If (objInfo.Item(pos).Equals(Me.Item(pos)) = False) Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function
    End Class
End Namespace
