' Holds the LDAP part of a network admin setting as an XML-serializable object that keeps all its
' state as strings, so the XML carries text such as "False", "1" or "Email". XmlSerializer reads
' and writes the public string properties. The Is* Boolean properties are XmlIgnore and only
' translate to and from the same backing fields. Copy builds a new instance field by field, and
' Equals compares the four serialized values in turn.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
    ''' <summary>
    ''' Represents CLdap Class
    ''' </summary>
    ''' <br>Update History: 2011/08/15</br>
    ''' <br>Management Number: 4.1.51100.00 2011/08/15 DATA.NET 4.1</br>
    ''' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発</br>
    <XmlType(TypeName:="Ldap")> _
    Public Class CLdap
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD start</br>
        Private myEnable As String = "False"
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD end</br>
        Private myDefaultServer As String = CLdap.LdapServer1
        ''' <summary>
        ''' Starts as "Email". IsDefaultDispFax, IsDefaultDispEmail and IsDefaultDispIfax all read
        ''' this one field, so exactly one of them is True while it holds one of the three
        ''' DefaultDisplay_ constants, and none is True for any other text.
        ''' </summary>
        Private myDefaultDisplay As String = CLdap.DefaultDisplay_Email
        ''' <summary>
        ''' Created with each instance, so a new CLdap has a list that Copy and Equals can call
        ''' members on; they do no Nothing check if the setter later assigns Nothing.
        ''' </summary>
        Private myServerList As CLDAPServerList = New CLDAPServerList         'As CLDAPServerList

#Region "Public Const Members"
        ''' <summary>
        ''' Five matches the number of LdapServerN constants below; DefaultServer starts at the
        ''' first of them, "1".
        ''' </summary>
        Public Const LDAPServerList_MAX As Integer = 5
        ''' <summary>LDAP Server 1</summary>
        Public Const LdapServer1 As String = "1"
        ''' <summary>LDAP Server 2</summary>
        Public Const LdapServer2 As String = "2"
        ''' <summary>LDAP Server 3</summary>
        Public Const LdapServer3 As String = "3"
        ''' <summary>LDAP Server 4</summary>
        Public Const LdapServer4 As String = "4"
        ''' <summary>LDAP Server 5</summary>
        Public Const LdapServer5 As String = "5"
        Public Const DefaultDisplay_Fax As String = "Fax"
        Public Const DefaultDisplay_Email As String = "Email"
        Public Const DefaultDisplay_Ifax As String = "Ifax"
#End Region


#Region " Public Properties "

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property DefaultServer() As String
            Get
                Return Me.myDefaultServer
            End Get
            Set(ByVal Value As String)
                Me.myDefaultServer = Value
            End Set
        End Property

        Public Property DefaultDisplay() As String
            Get
                Return Me.myDefaultDisplay
            End Get
            Set(ByVal Value As String)
                Me.myDefaultDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer writes this as a ServerList element whose children are unqualified Server
        ''' elements, read back as CLdapServer objects.
        ''' </summary>
        <XmlArray(Form:=XmlSchemaForm.Unqualified), _
          XmlArrayItem("Server", GetType(CLdapServer), Form:=XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As CLDAPServerList
            Get
                Return Me.myServerList
            End Get
            Set(ByVal Value As CLDAPServerList)
                Me.myServerList = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' <br>Note       : Class Constructor </br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' <br>Note       : Copy </br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Function Copy() As CLdap
            Dim retInfo As CLdap = New CLdap

            With retInfo
                .Enable = Me.Enable
                .DefaultServer = Me.DefaultServer
                .DefaultDisplay = Me.DefaultDisplay
                ' The strings above can be assigned directly because .NET strings are immutable;
                ' the list instead goes through its own Copy method rather than a plain reference
                ' assignment.
                .ServerList = Me.ServerList.Copy
            End With

            Return retInfo
        End Function


        ''' <summary>
        ''' <br>Note       : The Equals method compares this instance with a specified Object.　</br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean

            ' objInfo must not be Nothing, and neither may this instance's fields, since each
            ' check calls Equals on them. String checks are ordinal and case-sensitive, so "true"
            ' and "True" differ. As an Overloads function it runs only for arguments typed CLdap,
            ' not through Object.Equals.
            With objInfo

                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.DefaultServer.Equals(.DefaultServer)) Then Return False
                If Not (Me.DefaultDisplay.Equals(.DefaultDisplay)) Then Return False
                If Not (Me.ServerList.Equals(.ServerList)) Then Return False
            End With

            Return True
        End Function
#Region "Enable Property"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' VB's String-to-Boolean conversion accepts "True" or "False" in any case, or
                ' numeric text. Other text such as "On" throws InvalidCastException. The setter
                ' always writes back "True" or "False".
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CType(Value, String)
            End Set
        End Property

#End Region
#Region "Default Display Property"
        <XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                Return Me.myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning False leaves the display unchanged. The three Is* setters act like
                ' radio buttons: only setting one to True moves the choice, and clearing one never
                ' selects another.
                If Value Then
                    Me.myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                Return Me.myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Get
                Return Me.myDefaultDisplay.Equals(DefaultDisplay_Ifax)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myDefaultDisplay = DefaultDisplay_Ifax
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
