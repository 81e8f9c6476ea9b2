' Holds the authentication server settings as serializable properties, mostly plain strings, plus
' a nested FunctionLimit, an ActiveDirectoryTicket and two info lists. The constructor gives every
' reference field a non-Nothing value, which Copy and Equals rely on when they call into the
' nested objects. Two settings are 1-based positions kept as text:
' DefaultActiveDirectoryDomainInfo uses DefaultActiveDirectoryDomain to pick an entry of
' ActiveDirectoryDomainInfoList, and DefaultServerNumber parses DefaultServer.
' SearchAttributeAuthPermission stores "On" or "Off" text, and IsSearchAttributeAuthPermission
' exposes it as a Boolean.
Option Strict On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Sets a fixed XML type name and, unlike the other parameter types here, no XML namespace.
    ''' </summary>
    <XmlType(TypeName:="ServerSetting")> _
    Public Class CServerSetting

        ''' <summary>
        ''' Text written to SearchAttributeAuthPermission by the IsSearchAttributeAuthPermission
        ''' setter; the getter matches "On" without regard to case.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Candidate values for ServerType; the property is free text and is not checked against
        ''' them.
        ''' </summary>
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"

        ''' <summary>
        ''' Candidate values for AuthenticationWithPassword; the constructor starts it at Input.
        ''' </summary>
        Public Const AuthenticationWithPassword_Input As String = "Input"
        Public Const AuthenticationWithPassword_UserAuthentication As String = "UserAuthentication"
        Public Const AuthenticationWithPassword_DynamicAuthentication As String = "DynamicAuthentication"

        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

        Private myServerType As String
        Private myActiveDirectoryDomain As String
        Private myNtlmDomain As String
        Private myNdsTree As String
        Private myNdsContext As String
        Private myAuthenticationWithPassword As String
        Private myFunctionLimit As CFunctionLimit
        ''' <summary>
        ''' Text holding a 1-based position in myActiveDirectoryDomainInfoList, resolved by
        ''' DefaultActiveDirectoryDomainInfo.
        ''' </summary>
        Private myDefaultActiveDirectoryDomain As String
        Private myActiveDirectoryDomainInfoList As CActiveDirectoryDomainInfoList
        ''' <summary>
        ''' Text holding a number that DefaultServerNumber parses.
        ''' </summary>
        Private myDefaultServer As String
        Private myActiveDirectoryTicket As CActiveDirectoryTicket
        Private mySearchAttributeAuthPermission As String
        Private myDefaultServerModifyFlag As Boolean
        Private myAuthenticationServerInfoList As CAuthenticationServerInfoList

        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property

        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

        Public Property NtlmDomain() As String
            Get
                Return myNtlmDomain
            End Get
            Set(ByVal Value As String)
                myNtlmDomain = Value
            End Set
        End Property

        Public Property NdsTree() As String
            Get
                Return myNdsTree
            End Get
            Set(ByVal Value As String)
                myNdsTree = Value
            End Set
        End Property

        Public Property NdsContext() As String
            Get
                Return myNdsContext
            End Get
            Set(ByVal Value As String)
                myNdsContext = Value
            End Set
        End Property

        Public Property AuthenticationWithPassword() As String
            Get
                Return myAuthenticationWithPassword
            End Get
            Set(ByVal Value As String)
                myAuthenticationWithPassword = Value
            End Set
        End Property

        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal Value As CFunctionLimit)
                myFunctionLimit = Value
            End Set
        End Property

        Public Property DefaultActiveDirectoryDomain() As String
            Get
                Return myDefaultActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myDefaultActiveDirectoryDomain = Value
            End Set
        End Property

        Public Property ActiveDirectoryDomainInfoList() As CActiveDirectoryDomainInfoList
            Get
                Return myActiveDirectoryDomainInfoList
            End Get
            Set(ByVal Value As CActiveDirectoryDomainInfoList)
                myActiveDirectoryDomainInfoList = Value
            End Set
        End Property

        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal Value As String)
                myDefaultServer = Value
            End Set
        End Property

        Public Property ActiveDirectoryTicket() As CActiveDirectoryTicket
            Get
                Return myActiveDirectoryTicket
            End Get
            Set(ByVal Value As CActiveDirectoryTicket)
                myActiveDirectoryTicket = Value
            End Set
        End Property

        Public Property SearchAttributeAuthPermission() As String
            Get
                Return mySearchAttributeAuthPermission
            End Get
            Set(ByVal Value As String)
                mySearchAttributeAuthPermission = Value
            End Set
        End Property

        Public Property DefaultServerModifyFlag() As Boolean
            Get
                Return myDefaultServerModifyFlag
            End Get
            Set(ByVal Value As Boolean)
                myDefaultServerModifyFlag = Value
            End Set
        End Property

        Public Property AuthenticationServerInfoList() As CAuthenticationServerInfoList
            Get
                Return myAuthenticationServerInfoList
            End Get
            Set(ByVal value As CAuthenticationServerInfoList)
                myAuthenticationServerInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer runs this constructor before it applies the elements it reads, so any
        ''' element missing from the XML keeps the default set here, such as DefaultServer "1" and
        ''' SearchAttributeAuthPermission "Off".
        ''' </summary>
        Public Sub New()
            myServerType = ""
            myActiveDirectoryDomain = ""
            myNtlmDomain = ""
            myNdsTree = ""
            myNdsContext = ""
            myAuthenticationWithPassword = AuthenticationWithPassword_Input
            myFunctionLimit = New CFunctionLimit
            myDefaultActiveDirectoryDomain = "1"
            myActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
            myDefaultServer = "1"
            myActiveDirectoryTicket = New CActiveDirectoryTicket
            mySearchAttributeAuthPermission = COMMON_OFF
            myAuthenticationServerInfoList = New CAuthenticationServerInfoList
        End Sub


        ''' <summary>
        ''' Strings are shared, which is enough because they are immutable. The four nested objects
        ''' are duplicated through their own Copy methods, so a call throws NullReferenceException
        ''' if any of them has been set to Nothing.
        ''' </summary>
        Public Function Copy() As CServerSetting
            Dim myClone As New CServerSetting
            With myClone
                .ServerType = Me.ServerType
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
                .NtlmDomain = Me.NtlmDomain
                .NdsTree = Me.NdsTree
                .NdsContext = Me.NdsContext
                .AuthenticationWithPassword = Me.AuthenticationWithPassword
                .FunctionLimit = Me.FunctionLimit.Copy
                .DefaultActiveDirectoryDomain = Me.DefaultActiveDirectoryDomain
                .ActiveDirectoryDomainInfoList = Me.ActiveDirectoryDomainInfoList.Copy
                .DefaultServer = Me.DefaultServer
                .ActiveDirectoryTicket = Me.ActiveDirectoryTicket.Copy
                .SearchAttributeAuthPermission = Me.SearchAttributeAuthPermission
                .AuthenticationServerInfoList = Me.AuthenticationServerInfoList.Copy()
            End With
            Return myClone
        End Function

        ''' <summary>
        ''' Compares FunctionLimit, DefaultServer, ActiveDirectoryTicket and
        ''' SearchAttributeAuthPermission in that order and returns False at the first mismatch. The
        ''' strings compare ordinally, so "on" and "On" differ here even though
        ''' IsSearchAttributeAuthPermission treats them alike; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CServerSetting) As Boolean
            With objInfo
                If Me.FunctionLimit.Equals(.FunctionLimit) = False Then Return False
                If Me.DefaultServer.Equals(.DefaultServer) = False Then Return False
                If Me.ActiveDirectoryTicket.Equals(.ActiveDirectoryTicket) = False Then Return False
                If Me.SearchAttributeAuthPermission.Equals(.SearchAttributeAuthPermission) = False Then Return False
            End With
            Return True
        End Function


        ''' <summary>
        ''' Turns the 1-based DefaultActiveDirectoryDomain text into a list index and returns that
        ''' entry's ActiveDirectoryDomain, or an empty string when the text is not numeric or is out
        ''' of range. With three entries, "2" gives index 1 and the second entry's domain, while "0"
        ''' gives -1 and "4" gives 3, and both of those return the empty string.
        ''' </summary>
        Public Function DefaultActiveDirectoryDomainInfo() As String
            Dim myDefaultActiveDirectoryDomainInfo As String = ""
            If IsNumeric(myDefaultActiveDirectoryDomain) = True Then
                ' Numeric text too large for Integer, such as "3000000000", makes CInt throw
                ' OverflowException.
                Dim myNumber As Integer = CInt(myDefaultActiveDirectoryDomain) - 1
                If myNumber > -1 AndAlso myNumber < myActiveDirectoryDomainInfoList.Count Then
                    myDefaultActiveDirectoryDomainInfo = myActiveDirectoryDomainInfoList.Item(myNumber).ActiveDirectoryDomain
                End If
            End If
            Return myDefaultActiveDirectoryDomainInfo
        End Function
        ''' <summary>
        ''' Returns 0 for text IsNumeric rejects, such as "abc", and otherwise the parsed value with
        ''' no range check, so "3" gives 3 whatever the number of configured servers.
        ''' </summary>
        Public Function DefaultServerNumber() As Integer
            If IsNumeric(myDefaultServer) = False Then Return 0
            Return CInt(myDefaultServer)
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so only the
        ''' SearchAttributeAuthPermission string is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSearchAttributeAuthPermission() As Boolean
            Get
                ' Reading the property also writes to the field: a Nothing or empty value is
                ' replaced by "Off" before the comparison.
                If mySearchAttributeAuthPermission Is Nothing OrElse mySearchAttributeAuthPermission.Length = 0 Then
                    mySearchAttributeAuthPermission = CServerSetting.COMMON_OFF
                End If
                ' The match ignores case, so "on" or "ON" gives True, while any other text, such
                ' as "Yes", gives False.
                If mySearchAttributeAuthPermission.ToUpper.Equals(CServerSetting.COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Stores exactly "On" or "Off", so two values written through this setter compare
                ' equal under Equals.
                If Value = True Then
                    mySearchAttributeAuthPermission = CServerSetting.COMMON_ON
                Else
                    mySearchAttributeAuthPermission = CServerSetting.COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
