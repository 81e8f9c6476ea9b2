' Holds a WebDAV destination: user, password, folder, address, port, and On/Off proxy and SSL
' flags. All of them are stored as strings, so XmlSerializer writes them as text. IsProxy and
' IsSsl are XmlIgnore Boolean views over the Proxy and Ssl strings; they turn True into "On" and
' False into "Off". The constructor and SetDefault both go through those Boolean setters, so a new
' or reset instance holds "Off" for both flags and "80" as the port. Copy and Equals walk the
' seven string members, and GetKeyString joins them into one CRLF-terminated key.
Imports System.Text
Imports System.Xml.Serialization
Namespace Address.Parameter
    ''' <summary>
    ''' WebDav宛先情報クラス    
    ''' </summary>
    <XmlType(TypeName:="WebDavMode")> _
    Public Class CWebDavMode

        Private myUser As String = ""
        Private myPassword As String = ""
        Private myFolder As String = ""
        Private myAddress As String = ""
        Private myPortNo As String = "80"
        ''' <summary>
        ''' These two fields have no initializer; the constructor fills myProxy and mySsl with "Off"
        ''' through IsProxy and IsSsl.
        ''' </summary>
        Private myProxy As String
        Private mySsl As String

        '----------------------------------------------------------------
        ' 定数定義
        '----------------------------------------------------------------
        Public Const WebDavProxy_ON As String = "On"
        ''' <summary>
        ''' The proxy and SSL constants use the same two spellings, "On" and "Off", and the IsProxy
        ''' and IsSsl getters match them exactly, case included.
        ''' </summary>
        Public Const WebDavProxy_OFF As String = "Off"
        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"


        ''' <summary>
        ''' 使用者名       
        ''' </summary>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        ''' <summary>
        ''' パスワード
        ''' </summary>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ''' <summary>
        ''' 保存先フォルダパス
        ''' </summary>
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal Value As String)
                myFolder = Value
            End Set
        End Property


        ''' <summary>
        ''' アドレス
        ''' </summary>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' プロキシ（On/Off）
        ''' </summary>
        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal Value As String)
                myProxy = Value
            End Set
        End Property
        ''' <summary>
        ''' SSL（On/Off）
        ''' </summary>
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

            ' Going through the Boolean setters rather than the fields stores exactly the
            ' WebDavProxy_OFF and WebDavSsl_OFF constants.
            Me.IsProxy = False
            Me.IsSsl = False

        End Sub

        ''' <summary>
        ''' コピーする
        ''' </summary>
        Public Function Copy() As CWebDavMode
            ' Proxy and Ssl are copied as raw strings and overwrite the "Off" that the new
            ' instance's constructor set. Text other than On or Off therefore carries over
            ' unchanged.
            Dim objInfo As New CWebDavMode
            With objInfo
                .User = User
                .Password = Password
                .Folder = Folder
                .Address = Address
                .PortNo = PortNo
                .Proxy = Proxy
                .Ssl = Ssl
            End With
            Return objInfo
        End Function


        ''' <summary>
        ''' 比較する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            ' Each member is compared with ordinal, case-sensitive String.Equals in declaration
            ' order, and the first difference returns False. Both objInfo and this instance's
            ' strings must be non-Nothing.
            With objInfo
                If Not User.Equals(.User) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not Folder.Equals(.Folder) Then Return False
                If Not Address.Equals(.Address) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not Proxy.Equals(.Proxy) Then Return False
                If Not Ssl.Equals(.Ssl) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト値を設定
        ''' </summary>
        Public Sub SetDefault()
            ' The plain strings are written directly, but the flags go through IsProxy and IsSsl,
            ' so afterwards both read False and the stored text is "Off".
            myUser = ""
            myPassword = ""
            myFolder = ""
            myAddress = ""
            myPortNo = "80"
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub


        ''' <summary>
        ''' プロキシ有無
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' Only the exact string "On" counts as True; "on", "", Nothing or any other text
                ' reads as False.
                If myProxy = WebDavProxy_ON Then
                    Return True
                Else
                    Return False
                End If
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
        ''' SSL有無
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                ' Uses the same exact match as IsProxy: only "On" in mySsl gives True.
                If mySsl = WebDavSsl_ON Then
                    Return True
                Else
                    Return False
                End If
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
        ''' Key情報を取得する
        ''' </summary>
        Public Function GetKeyString() As String
            ' Appends the seven fields in a fixed order, each followed by CRLF, so an empty field
            ' still leaves its own line. For example, User "u", Password "p", Folder "", Address
            ' "host", PortNo "80", Proxy "Off" and Ssl "On" give u, p, an empty line, host, 80,
            ' Off and On, each ending in CRLF. The password is part of the key.
            Dim strKey As New StringBuilder
            strKey.Append(myUser)
            strKey.Append(vbCrLf)

            strKey.Append(myPassword)
            strKey.Append(vbCrLf)

            strKey.Append(myFolder)
            strKey.Append(vbCrLf)

            strKey.Append(myAddress)
            strKey.Append(vbCrLf)

            strKey.Append(myPortNo)
            strKey.Append(vbCrLf)

            strKey.Append(myProxy)
            strKey.Append(vbCrLf)

            strKey.Append(mySsl)
            strKey.Append(vbCrLf)

            Return strKey.ToString
        End Function

    End Class
End Namespace
