' Models LDAP settings. CLdap holds flags, a timeout, a proxy and a server list, and each
' CLdapServer carries connection, authentication and search fields plus its own user list. The
' collection gives typed access, a shallow Copy and a positional Equals, and every nested object
' and list is created with its owner.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

    Public Class CLdap
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="DynamicLdap", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public DynamicLdap As Boolean
        ''' <summary>
        ''' Serialized as a ServerList wrapper with one Server element per CLdapServer, an item type
        ''' XmlSerializer finds through the collection's typed indexer.
        ''' </summary>
        <XmlArrayItem(elementname:="Server", Type:=GetType(CLdapServer), Form:=Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ServerList As New CLdapServerCollection
        <XmlElement(ElementName:="TimeOut", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public TimeOut As Integer
        <XmlElement(ElementName:="Proxy", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Proxy As New CProxy
    End Class

    Public Class CLdapServer
        ''' <summary>
        ''' Index is stored data, separate from the server's position in ServerList; nothing here
        ''' keeps the two in step.
        ''' </summary>
        <XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Index As Integer
        <XmlElement(ElementName:="ServerName", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ServerName As String
        <XmlElement(ElementName:="ServerAddress", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ServerAddress As String
        <XmlElement(ElementName:="SslOn", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SslOn As Boolean
        ''' <summary>
        ''' PortNo and SslPortNo are both stored, while SslOn is a separate flag; no code here
        ''' chooses one port from it.
        ''' </summary>
        <XmlElement(ElementName:="PortNo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PortNo As Integer
        <XmlElement(ElementName:="SslPortNo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SslPortNo As Integer
        <XmlElement(ElementName:="AuthenticationMethod", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public AuthenticationMethod As String
        ''' <summary>
        ''' Written as an AuthenticationUserList wrapper of AuthenticationUser elements; the list
        ''' starts empty for every server.
        ''' </summary>
        <XmlArrayItem(elementname:="AuthenticationUser", Type:=GetType(CAuthenticationUser), Form:=Schema.XmlSchemaForm.Unqualified)> _
        <XmlArrayAttribute(Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public AuthenticationUserList As New CAuthenticationUserCollection
        <XmlElement(ElementName:="SearchBase", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public SearchBase As String
        <XmlElement(ElementName:="MaxResult", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public MaxResult As Integer

    End Class

    Public Class CLdapServerCollection

        Inherits CollectionBase
        ''' <summary>
        ''' Reading outside 0 to Count-1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CLdapServer
            Get
                Return CType(List(index), CLdapServer)
            End Get
            Set(ByVal Value As CLdapServer)
                ' Setting, Add and Insert pass CollectionBase validation, so Nothing raises
                ' ArgumentNullException.
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CLdapServer) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CLdapServer) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CLdapServer)
            ' An index equal to Count appends at the end.
            List.Insert(index, value)
        End Sub
        'Remove(System.Object)	Removes the first occurrence of a specific object from the list. 
        Public Shadows Sub Remove(ByVal value As CLdapServer)
            ' Throws ArgumentException when the server is not in the list.
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CLdapServer) As Boolean
            Return (List.Contains(value))
        End Function
        '//===================
        '//  Copy a CLdapServerCollection list
        '//  Input : -
        '//  Output : CLdapServerCollection object value 
        '//===================
        Public Function Copy() As CLdapServerCollection
            ' Shallow copy: both lists share the same CLdapServer objects. Editing a server's
            ' fields affects both lists, while adding or removing servers does not.
            Dim objList As New CLdapServerCollection()
            For i As Integer = 0 To Count - 1 Step 1
                objList.Add(Me(i))
            Next
            Return objList
        End Function

        '//===================
        '//Check a CLdapServerCollection list
        '//Input : object info 
        '//Output : true if the item about object info equals this List
        '//===================
        Public Function Equals(ByVal objInfo As CLdapServerCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' A length difference returns False at once; two empty lists return True.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            For i As Integer = 0 To Count - 1 Step 1
                ' Servers are compared position by position through their Equals, so the same
                ' servers in another order are unequal.
                If (Not objInfo(i).Equals(Me(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function


    End Class
End Namespace
