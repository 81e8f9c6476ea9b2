' Holds WebDAV connection settings that serialize under the XML type name WebDavMode, as seven
' strings: user, password, folder, server address, port, and On/Off flags for proxy and SSL.
' IsProxy and IsSsl translate the On/Off text to Boolean and back. The constructor and SetDefault
' both go through those setters, so the flags start as "Off" and the port starts as "80". Copy and
' Equals handle all seven strings field by field, and GetKeyString joins them into one
' line-separated text.
Imports System.Xml.Serialization
Imports System.Text

Namespace Address.Parameter
    <XmlType(TypeName:="WebDavMode")> _
    Public Class CWebDavMode
        Private myUser As String
        Private myPassword As String
        Private myFolder As String
        Private myAddress As String
        ''' <summary>
        ''' Kept as text with a default of "80". Any string is accepted and stored as given.
        ''' </summary>
        Private myPortNo As String
        Private myProxy As String
        Private mySsl As String
        ''' <summary>
        ''' The proxy and SSL constants use the same "On" and "Off" text. Each Boolean property
        ''' reads and writes through its own pair.
        ''' </summary>
        Public Const WebDavProxy_ON As String = "On"
        Public Const WebDavProxy_OFF As String = "Off"
        Public Const WebDavSsl_ON As String = "On"
        Public Const WebDavSsl_OFF As String = "Off"

#Region "プロパティ"
        ' ログインユーザー名
        Public Overloads Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        ' パスワード
        Public Overloads Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ' フォルダーパス
        Public Overloads Property Folder() As String
            Get
                Return myFolder
            End Get
            Set(ByVal Value As String)
                myFolder = Value
            End Set
        End Property
        ' サーバー名
        Public Overloads Property Address() As String
            Get
                Return myAddress
            End Get
            Set(ByVal Value As String)
                myAddress = Value
            End Set
        End Property
        ' ポート番号
        Public Overloads Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ' プロキシーの設定　On／Off
        Public Overloads Property Proxy() As String
            Get
                Return myProxy
            End Get
            Set(ByVal Value As String)
                myProxy = Value
            End Set
        End Property
        ' SSLの設定　On／Off
        Public Overloads Property Ssl() As String
            Get
                Return mySsl
            End Get
            Set(ByVal Value As String)
                mySsl = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myUser = ""
            myPassword = ""
            myFolder = ""
            Me.myAddress = ""
            ' The port starts as "80". The two Boolean setters below write "Off" into Proxy and
            ' Ssl rather than leaving them unset.
            myPortNo = "80"
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub

        ''' <summary>
        ''' インスタンスコピー
        ''' </summary>
        Public Function Copy() As CWebDavMode
            Dim myInfo As New CWebDavMode

            With myInfo
                .User = Me.User
                .Password = Me.Password
                .Folder = Me.Folder
                .Address = Me.Address
                .PortNo = Me.PortNo
                ' Proxy and Ssl are copied as raw text, so a value other than "On" or "Off"
                ' survives the copy unchanged.
                .Proxy = Me.Proxy
                .Ssl = Me.Ssl
            End With

            Return myInfo
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavMode) As Boolean

            With objInfo
                ' Each field is compared with String.Equals, which is ordinal and case-sensitive.
                ' The first field that does not match ends the check with False.
                If Not Me.User.Equals(.User) Then
                    Return False
                End If

                If Not Me.Password.Equals(.Password) Then
                    Return False
                End If

                If Not Me.Folder.Equals(.Folder) Then
                    Return False
                End If

                If Not Me.Address.Equals(.Address) Then
                    Return False
                End If

                If Not Me.PortNo.Equals(.PortNo) Then
                    Return False
                End If

                If Not Me.Proxy.Equals(.Proxy) Then
                    Return False
                End If

                If Not Me.Ssl.Equals(.Ssl) Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            myUser = ""
            myPassword = ""
            myFolder = ""
            Me.myAddress = ""
            ' Repeats the constructor's defaults, so a reset instance matches a newly created one.
            myPortNo = "80"
            Me.IsProxy = False
            Me.IsSsl = False
        End Sub

#Region "プロパティ"
        ' プロキシーの設定有無取得
        <XmlIgnore()> _
        Public Property IsProxy() As Boolean
            Get
                ' Only text equal to WebDavProxy_ON gives True. "Off", an empty string or any
                ' other text reads as False.
                If Me.myProxy = WebDavProxy_ON Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)

                ' Every write stores one of the two constants, so after any set the raw Proxy text
                ' is either "On" or "Off".
                If Value = True Then
                    Me.myProxy = WebDavProxy_ON
                Else
                    Me.myProxy = WebDavProxy_OFF
                End If

            End Set
        End Property
        ' SSLの設定有無取得
        <XmlIgnore()> _
        Public Property IsSsl() As Boolean
            Get
                ' Follows the same rule as IsProxy: only text equal to WebDavSsl_ON reads as True.
                If Me.mySsl = WebDavSsl_ON Then
                    Return True
                End If

                Return False
            End Get
            Set(ByVal Value As Boolean)

                If Value = True Then
                    Me.mySsl = WebDavSsl_ON
                Else
                    Me.mySsl = WebDavSsl_OFF
                End If
            End Set
        End Property
#End Region

        ''' <summary>
        ''' KeyString取得
        ''' </summary>
        Public Function GetKeyString() As String
            ' Builds a key from all seven fields in declaration order, with each field followed by
            ' a carriage return and line feed. Two instances with equal fields therefore produce
            ' equal keys. For a new instance, the result is four empty lines followed by "80",
            ' "Off" and "Off", each ending in CrLf.
            Dim KeyString As New StringBuilder

            KeyString.Append(Me.myUser)
            KeyString.Append(ControlChars.CrLf)
            KeyString.Append(Me.myPassword)
            KeyString.Append(ControlChars.CrLf)
            KeyString.Append(Me.myFolder)
            KeyString.Append(ControlChars.CrLf)
            KeyString.Append(Me.myAddress)
            KeyString.Append(ControlChars.CrLf)
            KeyString.Append(Me.myPortNo)
            KeyString.Append(ControlChars.CrLf)
            KeyString.Append(Me.myProxy)
            KeyString.Append(ControlChars.CrLf)
            KeyString.Append(Me.mySsl)
            KeyString.Append(ControlChars.CrLf)

            Return KeyString.ToString
        End Function
#End Region
    End Class
End Namespace
