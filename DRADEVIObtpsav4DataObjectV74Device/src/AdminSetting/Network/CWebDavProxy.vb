' Holds the WebDAV proxy settings (server address, port, user name, password and a
' password-enabled flag) as strings, so the object can pass through XML serialization as public
' properties. Copy builds a new instance by assigning the same five properties. Equals compares
' them in the same order and stops at the first difference. The password flag is stored as text
' and has two views: PasswordEnable exposes the raw string, and IsPasswordEnable, kept out of XML,
' converts it to and from Boolean.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

        ''' <summary>
        ''' WebDav Proxy情報
        ''' </summary>
        ''' <remarks></remarks>
        Public Class CWebDavProxy
            ''' <summary>
            ''' サーバアドレス
            ''' </summary>
            ''' <remarks></remarks>
            Private myServerAddress As String = ""
            ''' <summary>
            ''' ポート番号
            ''' </summary>
            ''' <remarks></remarks>
            Private myPortNo As String = "8080"
            ''' <summary>
            ''' ユーザ名
            ''' </summary>
            ''' <remarks></remarks>
            Private myUserName As String = ""
            ''' <summary>
            ''' パスワード設定
            ''' </summary>
            ''' <remarks></remarks>
            Private myPassword As String = ""
            ''' <summary>
            ''' パスワードの設定
            ''' </summary>
            ''' <remarks></remarks>
            Private myPasswordEnable As String = False

            ''' <summary>
            ''' サーバアドレスを設定または取得します
            ''' </summary>
            ''' <value>サーバアドレス</value>
            ''' <returns>サーバアドレス</returns>
            ''' <remarks></remarks>
            Public Property ServerAddress() As String
                Get
                    Return Me.myServerAddress
                End Get
                Set(ByVal Value As String)
                    Me.myServerAddress = Value
                End Set
            End Property
            ''' <summary>
            ''' ポート番号を設定または取得します
            ''' </summary>
            ''' <value>ポート番号</value>
            ''' <returns>ポート番号</returns>
            ''' <remarks></remarks>
            Public Property PortNo() As String
                Get
                    Return Me.myPortNo
                End Get
                Set(ByVal Value As String)
                    Me.myPortNo = Value
                End Set
            End Property
            ''' <summary>
            ''' ユーザ名を設定または取得します
            ''' </summary>
            ''' <value>ユーザ名</value>
            ''' <returns>ユーザ名</returns>
            ''' <remarks></remarks>
            Public Property UserName() As String
                Get
                    Return Me.myUserName
                End Get
                Set(ByVal Value As String)
                    Me.myUserName = Value
                End Set
            End Property
            ''' <summary>
            ''' パスワードを設定または取得します
            ''' </summary>
            ''' <value>パスワード</value>
            ''' <returns>パスワード</returns>
            ''' <remarks></remarks>
            Public Property Password() As String
                Get
                    Return myPassword
                End Get
                Set(ByVal Value As String)
                    myPassword = Value
                End Set
            End Property
            ''' <summary>
            ''' パスワードの設定を設定または取得します
            ''' </summary>
            ''' <value>パスワードの設定</value>
            ''' <returns>パスワードの設定</returns>
            ''' <remarks>設定をTrueとする場合にIsPasswordEnabledプロパティを使用してください</remarks>
            Public Property PasswordEnable() As String
                Get
                    ' The flag field is a String initialised with the Boolean False, which VB
                    ' stores as the text "False". This property returns that raw text, and
                    ' IsPasswordEnable is its Boolean view.
                    Return myPasswordEnable
                End Get
                Set(ByVal Value As String)
                    myPasswordEnable = Value
                End Set
            End Property

            ''' <summary>
            ''' コンストラクタ
            ''' </summary>
            ''' <remarks></remarks>
            Public Sub New()
                ' Nothing happens beyond the field initialisers. A new proxy therefore starts with
                ' an empty address, user name and password, the port "8080" and the flag "False".
                Return
            End Sub
            ''' <summary>
            ''' インスタンスのコピーを作成します
            ''' </summary>
            ''' <returns>CWebDavProxy オブジェクト</returns>
            ''' <remarks></remarks>
            Public Function Copy() As CWebDavProxy
                ' .NET strings are immutable, so giving the copy the same string values makes it
                ' independent: changing a property on either object never affects the other.
                Dim dstCWebDavProxy As New CWebDavProxy
                With dstCWebDavProxy
                    .ServerAddress = Me.ServerAddress
                    .PortNo = Me.PortNo
                    .UserName = Me.UserName
                    .Password = Me.Password
                    .PasswordEnable = Me.PasswordEnable
                End With
                Return dstCWebDavProxy
            End Function
            ''' <summary>
            ''' 比較処理
            ''' </summary>
            ''' <param name="objInfo"></param>
            ''' <returns>True:一致 False:不一致</returns>
            ''' <remarks></remarks>
            Public Overloads Function Equals(ByVal objInfo As CWebDavProxy) As Boolean
                ' objInfo must not be Nothing, and none of this instance's five strings may be
                ' Nothing, because each test calls String.Equals on Me's value. These comparisons
                ' are ordinal and case-sensitive.
                With objInfo
                    If Me.ServerAddress.Equals(.ServerAddress) = False Then Return (False)
                    If Me.PortNo.Equals(.PortNo) = False Then Return (False)
                    If Me.UserName.Equals(.UserName) = False Then Return (False)
                    If Me.Password.Equals(.Password) = False Then Return (False)
                    ' The flag is compared as text. "True" and "true" therefore count as different
                    ' here, even though IsPasswordEnable converts both to True.
                    If Me.PasswordEnable.Equals(.PasswordEnable) = False Then Return (False)
                End With
                Return (True)
            End Function

            ''' <summary>
            ''' パスワードの設定を設定または取得します
            ''' </summary>
            ''' <value>True:設定 / False:未設定</value>
            ''' <returns>True:設定 / False:未設定</returns>
            ''' <remarks></remarks>
            <System.Xml.Serialization.XmlIgnore()> Public Property IsPasswordEnable() As Boolean
                Get
                    ' CBool accepts "True" or "False" in any case, or a numeric string. Empty or
                    ' other text raises InvalidCastException. For example, "False" gives False and
                    ' "1" gives True.
                    Return CBool(Me.myPasswordEnable)
                End Get
                Set(ByVal Value As Boolean)
                    ' CStr of a Boolean always yields "True" or "False", so the stored text stays
                    ' in a form the getter can convert back.
                    Me.myPasswordEnable = CStr(Value)
                End Set
            End Property

        End Class

End Namespace
