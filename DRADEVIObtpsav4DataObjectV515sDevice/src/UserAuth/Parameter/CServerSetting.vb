' Groups the server side of user authentication: the server type, domain and tree texts, the
' AuthenticationWithPassword choice, the reconnect setting, a CFunctionLimit, an Active Directory
' domain list and ticket, and a list of authentication servers. The constructor gives every field
' except the modify flag a non-Nothing value, so Copy and Equals can use members without checks as
' long as no caller assigns Nothing. Copy builds a new object and assigns nested objects from
' their own Copy calls, while Equals looks at only part of the members. Two helpers turn the
' text-held default selections into usable values.
Option Strict On
Option Explicit On 
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Server設定情報クラス
    ''' </summary>
    ''' <remarks>サーバー設定</remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")> _
    Public Class CServerSetting
        ''' <summary>
        ''' The setters store any string; nothing here limits ServerType or
        ''' AuthenticationWithPassword to the constants declared below.
        ''' </summary>
        Private myServerType As String
        Private myActiveDirectoryDomain As String
        Private myNtlmDomain As String
        Private myNdsTree As String
        Private myNdsContext As String
        Private myAuthenticationWithPassword As String
        Private myServerReconnectSetting As CServerReconnectSetting
        Private myFunctionLimit As CFunctionLimit
        ''' <summary>
        ''' Text holding a one-based position in myActiveDirectoryDomainInfoList, read by
        ''' DefaultActiveDirectoryDomainInfo.
        ''' </summary>
        Private myDefaultActiveDirectoryDomain As String
        Private myActiveDirectoryDomainInfoList As CActiveDirectoryDomainInfoList
        ''' <summary>
        ''' Text read as a plain number by DefaultServerNumber.
        ''' </summary>
        Private myDefaultServer As String
        Private myActiveDirectoryTicket As CActiveDirectoryTicket
        ''' <summary>
        ''' Holds "On" or "Off"; IsSearchAttributeAuthPermission is the Boolean view of this text.
        ''' </summary>
        Private mySearchAttributeAuthPermission As String
        ''' <summary>
        ''' The constructor never sets this, so it starts False. Copy does not carry it over, and
        ''' Equals does not compare it.
        ''' </summary>
        Private myDefaultServerModifyFlag As Boolean
        Private myAuthenticationServerInfoList As CAuthenticationServerInfoList

        ''' <summary>
        ''' These are public, so callers can test SearchAttributeAuthPermission against the same
        ''' texts this class writes.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ' ServerType
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"

        ' AuthenticationWithPassword
        Public Const AuthenticationWithPassword_Input As String = "Input"
        Public Const AuthenticationWithPassword_UserAuthentication As String = "UserAuthentication"
        Public Const AuthenticationWithPassword_DynamicAuthentication As String = "DynamicAuthentication"

        ''' <summary>
        ''' Another ServerType value; the ServerType setter accepts it like any other string.
        ''' </summary>
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"


        ''' <summary>
        '''  Get/Setプロパティ：ServerType <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>ServerType</returns>
        ''' <remarks>         
        '''     Ntlm = "Ntlm"<br/>
        '''     Nds = "Nds"<br/>
        '''     ActiveDirectory = "ActiveDirectory"<br/>
        ''' </remarks>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：ActiveDirectoryDomain <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>ActiveDirectoryDomain</returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：NtlmDomain <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>NtlmDomain</returns>
        ''' <remarks></remarks>
        Public Property NtlmDomain() As String
            Get
                Return myNtlmDomain
            End Get
            Set(ByVal value As String)
                myNtlmDomain = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：NdsTree <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>NdsTree</returns>
        ''' <remarks></remarks>
        Public Property NdsTree() As String
            Get
                Return myNdsTree
            End Get
            Set(ByVal value As String)
                myNdsTree = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：NdsContext <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>NdsContext</returns>
        ''' <remarks></remarks>
        Public Property NdsContext() As String
            Get
                Return myNdsContext
            End Get
            Set(ByVal value As String)
                myNdsContext = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：AuthenticationWithPassword <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>AuthenticationWithPassword</returns>
        ''' <remarks>         
        '''     Input = "Input"<br/>
        '''     UserAuthentication = "UserAuthentication"<br/>
        '''     DynamicAuthentication = "DynamicAuthentication"<br/>
        ''' </remarks>
        Public Property AuthenticationWithPassword() As String
            Get
                Return myAuthenticationWithPassword
            End Get
            Set(ByVal value As String)
                myAuthenticationWithPassword = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：ServerReconnectSetting <br/>
        ''' </summary>
        ''' <value>CServerReconnectSetting</value>
        ''' <returns>ServerReconnectSetting</returns>
        ''' <remarks></remarks>
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                ' Returns the held instance itself, so changing it changes this setting. Assigning
                ' Nothing through the setter makes Copy and Equals throw NullReferenceException.
                Return myServerReconnectSetting
            End Get
            Set(ByVal value As CServerReconnectSetting)
                myServerReconnectSetting = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：FunctionLimit <br/>
        ''' </summary>
        ''' <value>CFunctionLimit</value>
        ''' <returns>FunctionLimit</returns>
        ''' <remarks></remarks>
        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal value As CFunctionLimit)
                myFunctionLimit = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：DefaultActiveDirectoryDomain <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>DefaultActiveDirectoryDomain</returns>
        ''' <remarks></remarks>
        Public Property DefaultActiveDirectoryDomain() As String
            Get
                Return myDefaultActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myDefaultActiveDirectoryDomain = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：ActiveDirectoryDomainInfoList <br/>
        ''' </summary>
        ''' <value>CActiveDirectoryDomainInfoList</value>
        ''' <returns>ActiveDirectoryDomainInfoList</returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomainInfoList() As CActiveDirectoryDomainInfoList
            Get
                Return myActiveDirectoryDomainInfoList
            End Get
            Set(ByVal value As CActiveDirectoryDomainInfoList)
                myActiveDirectoryDomainInfoList = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：DefaultServer <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>DefaultServer</returns>
        ''' <remarks></remarks>
        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：ActiveDirectoryTicket <br/>
        ''' </summary>
        ''' <value>CActiveDirectoryTicket</value>
        ''' <returns>ActiveDirectoryTicket</returns>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryTicket() As CActiveDirectoryTicket
            Get
                Return myActiveDirectoryTicket
            End Get
            Set(ByVal value As CActiveDirectoryTicket)
                myActiveDirectoryTicket = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：SearchAttributeAuthPermission <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>SearchAttributeAuthPermission</returns>
        ''' <remarks>         
        '''     On = "On"<br/>
        '''     Off = "Off"<br/>
        ''' </remarks>
        Public Property SearchAttributeAuthPermission() As String
            Get
                Return mySearchAttributeAuthPermission
            End Get
            Set(ByVal value As String)
                mySearchAttributeAuthPermission = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：AuthenticationServerInfoList <br/>
        ''' </summary>
        ''' <value>CAuthenticationServerInfoList</value>
        ''' <returns>AuthenticationServerInfoList</returns>
        ''' <remarks></remarks>
        Public Property AuthenticationServerInfoList() As CAuthenticationServerInfoList
            Get
                Return myAuthenticationServerInfoList
            End Get
            Set(ByVal value As CAuthenticationServerInfoList)
                myAuthenticationServerInfoList = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：DefaultServerModifyFlag <br/>
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>DefaultServerModifyFlag</returns>
        ''' <remarks></remarks>
        Public Property DefaultServerModifyFlag() As Boolean
            Get
                Return myDefaultServerModifyFlag
            End Get
            Set(ByVal value As Boolean)
                myDefaultServerModifyFlag = value
            End Set
        End Property

        ''' <summary>
        ''' サーバー設定情報クラスの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' The strings start empty or at a default text, and each nested object is created
            ' here. XmlSerializer also relies on this public parameterless constructor.
            myServerType = ""
            myActiveDirectoryDomain = ""
            myNtlmDomain = ""
            myNdsTree = ""
            myNdsContext = ""
            myAuthenticationWithPassword = AuthenticationWithPassword_Input
            myServerReconnectSetting = New CServerReconnectSetting
            myFunctionLimit = New CFunctionLimit
            ' Under the one-based reading in DefaultActiveDirectoryDomainInfo, "1" selects the
            ' first list entry, element 0.
            myDefaultActiveDirectoryDomain = "1"
            myActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
            ' DefaultServerNumber turns this default into 1.
            myDefaultServer = "1"
            myActiveDirectoryTicket = New CActiveDirectoryTicket
            mySearchAttributeAuthPermission = COMMON_OFF
            myAuthenticationServerInfoList = New CAuthenticationServerInfoList

        End Sub

        ''' <summary>
        ''' サーバー設定情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>サーバー設定情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CServerSetting

            ' The new object runs the constructor first, so its default nested objects are created
            ' and then replaced below. DefaultServerModifyFlag is never assigned, so it stays
            ' False in the copy.
            Dim objServerSetting As New CServerSetting

            With objServerSetting
                ' Strings are immutable, so assigning them shares no changeable state.
                .ServerType = Me.ServerType
                .ActiveDirectoryDomain = Me.ActiveDirectoryDomain
                .NtlmDomain = Me.NtlmDomain
                .NdsTree = Me.NdsTree
                .NdsContext = Me.NdsContext
                .AuthenticationWithPassword = Me.AuthenticationWithPassword
                ' Nested objects receive the result of their own Copy instead of this object's
                ' reference. For CServerReconnectSetting that is a new instance holding the same
                ' two strings. Any nested member set to Nothing makes this line or a following one
                ' throw NullReferenceException.
                .ServerReconnectSetting = Me.ServerReconnectSetting.Copy()
                .FunctionLimit = Me.FunctionLimit.Copy()
                .DefaultActiveDirectoryDomain = Me.DefaultActiveDirectoryDomain
                .ActiveDirectoryDomainInfoList = Me.ActiveDirectoryDomainInfoList.Copy()
                .DefaultServer = Me.DefaultServer
                .ActiveDirectoryTicket = Me.ActiveDirectoryTicket.Copy()
                .SearchAttributeAuthPermission = Me.SearchAttributeAuthPermission
                .AuthenticationServerInfoList = Me.AuthenticationServerInfoList.Copy()
            End With

            Return objServerSetting

        End Function

        ''' <summary>
        ''' サーバー設定情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較サーバー設定情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CServerSetting) As Boolean

            ' Six members decide the result, checked in order and stopping at the first mismatch:
            ' reconnect setting, function limit, default server, ticket, permission text and
            ' authentication server list. ServerType, the domain and tree texts,
            ' AuthenticationWithPassword, DefaultActiveDirectoryDomain, the domain list and
            ' DefaultServerModifyFlag take no part, so objects that differ only there compare
            ' equal. A Nothing argument throws NullReferenceException at the first member access.
            With objInfo

                If Not Me.ServerReconnectSetting.Equals(.ServerReconnectSetting) Then
                    Return False
                End If
                If Not Me.FunctionLimit.Equals(.FunctionLimit) Then
                    Return False
                End If
                ' This is an ordinal text comparison, so DefaultServer values "1" and "01" differ
                ' here, although DefaultServerNumber gives 1 for both.
                If Not Me.DefaultServer.Equals(.DefaultServer) Then
                    Return False
                End If
                If Not Me.ActiveDirectoryTicket.Equals(.ActiveDirectoryTicket) Then
                    Return False
                End If
                ' The comparison is case-sensitive, so "on" and "On" differ here, while
                ' IsSearchAttributeAuthPermission reads both as True.
                If Not Me.SearchAttributeAuthPermission.Equals(.SearchAttributeAuthPermission) Then
                    Return False
                End If
                If Not Me.AuthenticationServerInfoList.Equals(.AuthenticationServerInfoList) Then
                    Return False
                End If

            End With
            Return True
        End Function


        ''' <summary>
        ''' デフォルトで選択されているActiveDirectory名を返却する
        ''' </summary>
        ''' <returns>デフォルトで選択されているActiveDirectory名</returns>
        ''' <remarks></remarks>
        Public Function DefaultActiveDirectoryDomainInfo() As String
            Dim strValue As String = ""
            Dim intIndex As Integer

            ' The position is one-based: "1" reads element 0 and "3" reads element 2. Zero,
            ' negative or non-numeric text gives an empty string. IsNumeric accepts "2.5", which
            ' CInt rounds to even, giving 2 and element 1. A number outside the Integer range
            ' makes CInt throw OverflowException. A position past the end gives "".
            If IsNumeric(Me.myDefaultActiveDirectoryDomain) Then
                intIndex = CInt(Me.myDefaultActiveDirectoryDomain) - 1
                ' Checking intIndex against the list's Count first keeps out-of-range positions
                ' away from the list indexer.
                If intIndex > -1 AndAlso intIndex < Me.myActiveDirectoryDomainInfoList.Count Then
                    strValue = Me.myActiveDirectoryDomainInfoList(intIndex).ActiveDirectoryDomain
                End If
            End If
            Return strValue
        End Function

        ''' <summary>
        ''' デフォルトで選択されているサーバー番号を返却する
        ''' </summary>
        ''' <returns>デフォルトで選択されているサーバー番号</returns>
        ''' <remarks></remarks>
        Public Function DefaultServerNumber() As Integer
            ' Returns the numeric value of DefaultServer as it stands, with no shift to zero-based
            ' and no check against the server list. For example, "3" gives 3, "-1" gives -1, "" or
            ' "abc" give 0, "2.5" rounds to even and gives 2, and "3.5" gives 4. Text beyond the
            ' Integer range passes IsNumeric, and CInt then throws OverflowException.
            Dim number As Integer = 0
            If IsNumeric(Me.myDefaultServer) Then
                number = CInt(Me.myDefaultServer)
            End If
            Return number
        End Function


        ''' <summary>
        '''  Get/Setプロパティ：決められた型で返却 <br/>
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property IsSearchAttributeAuthPermission() As Boolean
            Get
                ' Nothing or empty text is replaced by "Off" in the field itself, so a read can
                ' change what Equals and XML serialization later see.
                If mySearchAttributeAuthPermission Is Nothing OrElse mySearchAttributeAuthPermission.Length = 0 Then
                    mySearchAttributeAuthPermission = COMMON_OFF
                End If
                ' The match against "On" ignores case: "ON" or "on" give True, and any other text
                ' gives False.
                If mySearchAttributeAuthPermission.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes the exact constants, so two objects set through it compare
                ' equal on this member in Equals.
                If value Then
                    mySearchAttributeAuthPermission = COMMON_ON
                Else
                    mySearchAttributeAuthPermission = COMMON_OFF
                End If
            End Set
        End Property


    End Class
End Namespace
