' Holds the settings for sending to a WebDAV folder: credentials, folder, address, port and two
' On/Off switches. Proxy and Ssl are serialized as the text "On" or "Off". The Boolean IsProxy and
' IsSsl properties, which XML skips, translate to and from that text. The constructor and
' SetDefault put the same defaults in place, Copy and Equals cover all seven strings, and
' GetKeyString joins them into one line-separated text.
Imports System.Xml.Serialization
Imports System.Text
Namespace Address.Parameter
    ''' <summary>WebDAV/NTLMモードで送信　※ネットワーク仕向け</summary>
    ''' <remarks></remarks>
    <XmlType("WebDavMode")> Public Class CWebDavMode
        Private myUser As String
        ''' <summary>
        ''' Held as plain text like the other fields. The serializer writes it to XML, Copy copies
        ''' it, Equals compares it, and GetKeyString includes it.
        ''' </summary>
        Private myPassword As String
        Private myFolder As String
        Private myAddress As String
        ''' <summary>
        ''' Kept as text, so no range check is made. The constructor and SetDefault start it at
        ''' "80".
        ''' </summary>
        Private myPortNo As String
        Private myProxy As String
        Private mySsl As String

#Region "定数の定義"
        ''' <summary>WebDAVプロキシ設定</summary>
        ''' <remarks></remarks>
        Public Const WebDavProxy_ON As String = "On"
        ''' <summary>
        ''' The Off values are what the Boolean setters write for False, so after construction Proxy
        ''' and Ssl hold "Off", not an empty string.
        ''' </summary>
        Public Const WebDavProxy_OFF As String = "Off"

        ''' <summary>WebDAVSSL設定</summary>
        ''' <remarks></remarks>
        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"

#End Region

#Region "プロパティ"
        ''' <summary>ユーザー名</summary>
        ''' <remarks></remarks>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        ''' <summary>パスワード</summary>
        ''' <remarks></remarks>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ''' <summary>フォルダパス名</summary>
        ''' <remarks></remarks>
        Public Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal Value As String)
                myFolder = Value
            End Set
        End Property
        ''' <summary>アドレス</summary>
        ''' <remarks></remarks>
        Public Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property
        ''' <summary>ポート番号</summary>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ''' <summary>プロキシ経由</summary>
        ''' <remarks></remarks>
        Public Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal Value As String)
                myProxy = Value
            End Set
        End Property
        ''' <summary>SSL/TLS通信</summary>
        ''' <remarks></remarks>
        Public Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property
#End Region
#Region "コンストラクタ"
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            User = ""
            Password = ""
            Folder = ""
            Address = ""
            PortNo = "80"
            ' These two lines go through the Boolean setters, which store "Off" in Proxy and Ssl.
            IsProxy = False
            IsSsl = False
        End Sub
#End Region
#Region "基本メソッド"
        ''' <summary>コピーを作成する</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CWebDavMode
            Dim obj As New CWebDavMode

            With obj
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With

            Return obj
        End Function

        ''' <summary>値比較</summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：値一致　False：値不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean
            ' Each field is compared with String.Equals, so the match is exact and case-sensitive:
            ' a Proxy of "on" does not match "On". No field on this object may be Nothing, and
            ' neither may the argument.
            With objInfo
                If Me.User.Equals(.User) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
                If Me.Folder.Equals(.Folder) = False Then
                    Return False
                End If
                If Me.Address.Equals(.Address) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.Proxy.Equals(.Proxy) = False Then
                    Return False
                End If
                If Me.Ssl.Equals(.Ssl) = False Then
                    Return False
                End If

                Return True
            End With
        End Function
#End Region
#Region "公開関数"
        ''' <summary>
        ''' 項目に初期値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Restores the same values the constructor sets, in the same way, so a reset object
            ' equals a new one under Equals.
            User = ""
            Password = ""
            Folder = ""
            Address = ""
            PortNo = "80"
            IsProxy = False
            IsSsl = False
        End Sub

        ''' <summary>プロキシ経由</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsProxy() As Boolean
            Get
                ' Any text other than "On", including an empty string or Nothing, reads as False.
                ' Whether letter case matters follows the project's Option Compare setting.
                If myProxy = WebDavProxy_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myProxy = WebDavProxy_ON
                Else
                    myProxy = WebDavProxy_OFF
                End If
            End Set
        End Property
        ''' <summary>SSL/TLS通信</summary>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsSsl() As Boolean
            Get
                ' As with IsProxy, only the text "On" reads as True.
                If mySsl = WebDavSsl_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySsl = WebDavSsl_ON
                Else
                    mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property
        ''' <summary>WebDAVサーバー情報取得用プロパティ</summary>
        ''' <remarks></remarks>
        Public Function GetKeyString() As String
            ' Writes the seven fields in a fixed order, each followed by CRLF, so equal settings
            ' give the same key. With User "u", Password "p", Folder "f", Address "a" and the
            ' defaults, the result is "u", "p", "f", "a", "80", "Off", "Off", each ending in CRLF,
            ' including the last. Field boundaries stay unambiguous only while no field itself
            ' contains CRLF.
            Dim str As New StringBuilder
            str.Append(myUser)
            str.Append(vbCrLf)
            str.Append(myPassword)
            str.Append(vbCrLf)
            str.Append(myFolder)
            str.Append(vbCrLf)
            str.Append(myAddress)
            str.Append(vbCrLf)
            str.Append(myPortNo)
            str.Append(vbCrLf)
            str.Append(myProxy)
            str.Append(vbCrLf)
            str.Append(mySsl)
            str.Append(vbCrLf)
            Return str.ToString
        End Function
#End Region
    End Class
End Namespace
