' Carries WebDAV connection settings as strings: user, password, folder, host, port, and the proxy
' and SSL switches. It is serialized to XML as the WebDavMode type. Proxy and Ssl hold the text
' "On" or "Off"; the Boolean IsProxy and IsSsl properties convert to and from that text and are
' left out of XML, so only the string form is written. The constructor and SetDefault both set the
' switches through those Boolean setters. Copy, Equals and GetKeyString all go through the same
' seven fields in the same order.
Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>
    ''' WebDAVモード
    ''' </summary>
    ''' <remarks>ファクトリークライアント連携用フラグ構造体</remarks>
    <XmlType(TypeName:="WebDavMode")> _
    Public Class CWebDavMode
        ''' <summary>
        ''' The text fields start empty and the port starts as "80". SetDefault restores these same
        ''' values.
        ''' </summary>
        Private myUser As String = ""
        Private myPassword As String = ""
        Private myFolder As String = ""
        Private myAddress As String = ""
        Private myPortNo As String = "80"
        ''' <summary>
        ''' These two fields have no initializer. The constructor sets both through IsProxy and
        ''' IsSsl, so they hold "Off" before any caller can read them.
        ''' </summary>
        Private myProxy As String
        Private mySsl As String
        ''' <summary>
        ''' These constants are the only values the Boolean setters write. Any other stored text
        ''' reads back as False.
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"
        Public Const WebDavProxy_OFF As String = "Off"

        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"

        ''' <summary>
        ''' WebDAV用ユーザー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>PageScopeWebTool用駆動フラグ</remarks>
        Public Property User() As String
            Set(ByVal value As String)
                myUser = value
            End Set
            Get
                Return myUser
            End Get
        End Property
        ''' <summary>
        ''' WebDAVパスワード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>PageScopeWebTool用駆動フラグ</remarks>
        Public Property Password() As String
            Set(ByVal value As String)
                myPassword = value
            End Set
            Get
                Return myPassword
            End Get
        End Property
        ''' <summary>
        ''' WebDAVフォルダ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>PageScopeWebTool用駆動フラグ</remarks>
        Public Property Folder() As String
            Set(ByVal value As String)
                myFolder = value
            End Set
            Get
                Return myFolder
            End Get
        End Property
        ''' <summary>
        ''' IPアドレスまたはホスト名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>PageScopeWebTool用駆動フラグ</remarks>
        Public Property Address() As String
            Set(ByVal value As String)
                myAddress = value
            End Set
            Get
                Return myAddress
            End Get
        End Property
        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>PageScopeWebTool用駆動フラグ</remarks>
        Public Property PortNo() As String
            Set(ByVal value As String)
                ' The port is kept as text, so no numeric or range check is made. Whatever string
                ' is set is copied, compared and put into the key string unchanged.
                myPortNo = value
            End Set
            Get
                Return myPortNo
            End Get
        End Property
        ''' <summary>
        ''' プロキシ有効/無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>PageScopeWebTool用駆動フラグ</remarks>
        Public Property Proxy() As String
            Set(ByVal value As String)
                myProxy = value
            End Set
            Get
                Return myProxy
            End Get
        End Property
        ''' <summary>
        ''' セキュリティ暗号化通信有効/無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>PageScopeWebTool用駆動フラグ</remarks>
        Public Property Ssl() As String
            Set(ByVal value As String)
                mySsl = value
            End Set
            Get
                Return mySsl
            End Get
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Writes "Off" into myProxy and mySsl through the Boolean setters, replacing their
            ' initial Nothing.
            IsProxy = False
            IsSsl = False
        End Sub
        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavMode
            ' The constructor has already set both switches to "Off". The assignments below
            ' overwrite them with this instance's raw strings, so a value other than "On" or "Off"
            ' is copied through unchanged.
            Dim wTarget As CWebDavMode = New CWebDavMode()

            With wTarget
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With

            Return wTarget
        End Function
        ''' <summary>
        ''' 等しいかチェック
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            ' objInfo must not be Nothing, and every field on this side must be non-Nothing too,
            ' since Equals is called on each. Fields are compared ordinally in the same order Copy
            ' uses, and the first difference returns False.
            Dim wOtherPart As CWebDavMode = objInfo

            If Not (Me.User.Equals(wOtherPart.User)) Then
                Return (False)
            End If
            If Not (Me.Password.Equals(wOtherPart.Password)) Then
                Return (False)
            End If
            If Not (Me.Folder.Equals(wOtherPart.Folder)) Then
                Return (False)
            End If
            If Not (Me.Address.Equals(wOtherPart.Address)) Then
                Return (False)
            End If
            If Not (Me.PortNo.Equals(wOtherPart.PortNo)) Then
                Return (False)
            End If
            If Not (Me.Proxy.Equals(wOtherPart.Proxy)) Then
                Return (False)
            End If
            If Not (Me.Ssl.Equals(wOtherPart.Ssl)) Then
                Return (False)
            End If

            wOtherPart = Nothing

            Return (True)
        End Function
        ''' <summary>
        ''' 規定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Fields are written directly, except the two switches, which go through the Boolean
            ' setters and end as "Off". The result matches a newly constructed instance.
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            IsProxy = False
            IsSsl = False
        End Sub
        ''' <summary>
        ''' プロキシの設定がONかOFFか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' Only the exact text "On" gives True. "Off", an empty string, Nothing or any
                ' other text gives False.
                If myProxy = WebDavProxy_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' SSLの設定がONかOFFか
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                If mySsl = WebDavSsl_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' PageScope Web ToolのKey用文字列取得
        ''' </summary>
        ''' <returns>KEY STRING</returns>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' Builds one string from the seven fields, each followed by CR LF, in the order User,
            ' Password, Folder, Address, PortNo, Proxy, Ssl. For a default instance this gives
            ' four empty lines, then "80", "Off" and "Off", each ending in CR LF. Two instances
            ' whose fields are equal give the same key.
            Dim wString As New Text.StringBuilder

            wString.Append(myUser)
            wString.Append(ControlChars.CrLf)

            wString.Append(myPassword)
            wString.Append(ControlChars.CrLf)

            wString.Append(myFolder)
            wString.Append(ControlChars.CrLf)

            wString.Append(myAddress)
            wString.Append(ControlChars.CrLf)

            wString.Append(myPortNo)
            wString.Append(ControlChars.CrLf)

            ' Uses the stored text rather than IsProxy, so a value other than "On" or "Off"
            ' appears in the key unchanged.
            wString.Append(myProxy)
            wString.Append(ControlChars.CrLf)

            wString.Append(mySsl)
            wString.Append(ControlChars.CrLf)

            Return wString.ToString
        End Function
    End Class

End Namespace
