' Holds LDAP settings as an XML-serializable object: an enable flag, which numbered server is the
' default, which of the Fax, Email or Ifax display values is the default, and a list of server
' entries. Every stored value is text, so XmlSerializer writes it as-is under the "Ldap" type
' name. The XmlIgnore'd Is* properties give Boolean views over the same fields. Copy builds an
' independent instance and Equals compares field by field. Both call methods on every field, so
' they rely on the constructor having filled each one with a non-Nothing default.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV61

Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(TypeName:="Ldap")> _
    Public Class CLdap

        Private myEnable As String

        Private myDefaultServer As String

        Private myDefaultDisplay As String

        Private myServerList As Parameter.CLDAPServerList
        ''' <summary>
        ''' Five matches the five server identifiers below; this class does not enforce the limit on
        ''' ServerList or check DefaultServer against it.
        ''' </summary>
        Public Const LDAPServerList_MAX As Integer = 5

        ''' <summary>
        ''' DefaultServer holds one of these identifier strings, and the constructor picks "1".
        ''' </summary>
        Public Const LdapServer1 As String = "1"
        Public Const LdapServer2 As String = "2"
        Public Const LdapServer3 As String = "3"
        Public Const LdapServer4 As String = "4"
        Public Const LdapServer5 As String = "5"

        ''' <summary>
        ''' DefaultDisplay is meant to hold exactly one of these strings; the three IsDefaultDisp*
        ''' properties compare against them and write them.
        ''' </summary>
        Public Const DefaultDisplay_Fax As String = "Fax"
        Public Const DefaultDisplay_Email As String = "Email"
        Public Const DefaultDisplay_Ifax As String = "Ifax"

        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property DefaultServer() As String
            Get
                DefaultServer = myDefaultServer
            End Get
            Set(ByVal Value As String)
                myDefaultServer = Value
            End Set
        End Property

        Public Property DefaultDisplay() As String
            Get
                DefaultDisplay = myDefaultDisplay
            End Get
            Set(ByVal Value As String)
                myDefaultDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' Serializes as a wrapper element named after the property, with one unqualified "Server"
        ''' child element for each CLdapServer item.
        ''' </summary>
        <System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        <System.Xml.Serialization.XmlArrayItem(ElementName:="Server", Type:=GetType(Parameter.CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                ServerList = myServerList
            End Get
            Set(ByVal Value As Parameter.CLDAPServerList)
                myServerList = Value
            End Set
        End Property

        Public Sub New()
            ' The flag is stored as the text "False" so that IsEnable's CType conversion can read
            ' it.
            myEnable = "False"
            myDefaultServer = LdapServer1
            myDefaultDisplay = DefaultDisplay_Email
            myServerList = New Parameter.CLDAPServerList
        End Sub

        Public Function Copy() As CLdap
            Dim tmp As New CLdap
            With tmp
                .Enable = Enable
                .DefaultServer = DefaultServer
                .DefaultDisplay = DefaultDisplay
                ' Strings are assigned directly, which is enough because .NET strings are
                ' immutable; the list goes through its own Copy instead of being shared by
                ' reference.
                .ServerList = ServerList.Copy()
            End With
            Return tmp
        End Function

        Public Function Equals(ByVal objInfo As CLdap) As Boolean
            ' If objInfo is Nothing, or any field on this instance is Nothing, the first member
            ' access throws NullReferenceException; string fields use String.Equals, which is
            ' ordinal.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If DefaultServer.Equals(.DefaultServer) = False Then Return False
                If DefaultDisplay.Equals(.DefaultDisplay) = False Then Return False
                If ServerList.Equals(.ServerList) = False Then Return False
            End With
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' VB's String-to-Boolean conversion accepts "True" or "False" text; an empty
                ' string, or text such as "On", throws InvalidCastException.
                IsEnable = CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CType(Value, String)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                IsDefaultDispFax = myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning False does nothing, so DefaultDisplay changes only when another flag
                ' is set True. For example, IsDefaultDispFax = False leaves "Email" in place.
                If Value = True Then myDefaultDisplay = DefaultDisplay_Fax
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                IsDefaultDispEmail = myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then myDefaultDisplay = DefaultDisplay_Email
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Get
                IsDefaultDispIfax = myDefaultDisplay.Equals(DefaultDisplay_Ifax)
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then myDefaultDisplay = DefaultDisplay_Ifax
            End Set
        End Property

    End Class

End Namespace
