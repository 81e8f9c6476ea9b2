' Holds the connection and search settings for one directory server as string-valued properties,
' so XmlSerializer can write and read the object under the
' DataObjectV30B.Device.UserAuth.Parameter namespace. The constructor gives every field a default.
' Copy builds an independent duplicate, including a fresh copy of the nested search-attribute
' object, and Equals compares the objects field by field. IsSslOn is a Boolean view over the same
' SSL string and is kept out of the XML, so only SslOn is serialized.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' ディレクトリサーバー情報クラス
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CLdapServerInfo
    #Region "Constants"
        ''' <summary>
        ''' These are the expected values for AuthenticationMethod, but the property accepts any
        ''' string; the constructor picks the Sasl value.
        ''' </summary>
        Public Const AuthenticationMethod_Simple As String = "Simple"
        Public Const AuthenticationMethod_Sasl As String = "Sasl"
    #End Region

    #Region "variable"
        ''' <summary>サーバーアドレス</summary>
        Private myServerAddress As String
        ''' <summary>SSL</summary>
        Private mySslOn As String
        ''' <summary>ポート番号</summary>
        Private myPortNo As String
        ''' <summary>SSLポート番号</summary>
        Private mySslPortNo As String
        ''' <summary>認証方式</summary>
        Private myAuthenticationMethod As String
        ''' <summary>タイムアウト</summary>
        Private myTimeOut As String
        ''' <summary>検索ベース</summary>
        Private mySearchBase As String
        ''' <summary>検索属性</summary>
        Private mySearchAttribute As String
        ''' <summary>検索属性認証部</summary>
        Private mySearchAttributeAuth As CSearchAttributeAuth

    #End Region

    #Region "public property"
        ''' <summary>サーバーアドレス</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        ''' <summary>SSL</summary>
        Public Property SslOn() As String
            Get
                Return mySslOn
            End Get
            Set(ByVal Value As String)
                ' The flag is stored as text and IsSslOn reads it back with CBool, so a string
                ' that CBool cannot convert makes that getter throw InvalidCastException.
                mySslOn = Value
            End Set
        End Property
        ''' <summary>ポート番号</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                ' The port is kept as a string, and nothing in this class checks that it parses as
                ' a number or lies in the port range.
                myPortNo = Value
            End Set
        End Property
        ''' <summary>SSLポート番号</summary>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property
        ''' <summary>認証方式</summary>
        Public Property AuthenticationMethod() As String
            Get
                Return myAuthenticationMethod
            End Get
            Set(ByVal Value As String)
                myAuthenticationMethod = Value
            End Set
        End Property
        ''' <summary>タイムアウト</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                ' The timeout is stored as free text with no parsing or range check here; the
                ' constructor starts it at "60".
                myTimeOut = Value
            End Set
        End Property
        ''' <summary>検索ベース</summary>
        Public Property SearchBase() As String
            Get
                Return mySearchBase
            End Get
            Set(ByVal Value As String)
                mySearchBase = Value
            End Set
        End Property
        ''' <summary>検索属性</summary>
        Public Property SearchAttribute() As String
            Get
                Return mySearchAttribute
            End Get
            Set(ByVal Value As String)
                mySearchAttribute = Value
            End Set
        End Property
        ''' <summary>検索属性認証部</summary>
        Public Property SearchAttributeAuth() As CSearchAttributeAuth
            Get
                Return mySearchAttributeAuth
            End Get
            Set(ByVal Value As CSearchAttributeAuth)
                mySearchAttributeAuth = Value
            End Set
        End Property
    #End Region

    #Region "constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every string starts non-null so that Equals, which calls String.Equals on this
            ' instance's fields, does not hit a null reference on a freshly built object.
            myServerAddress = ""
            mySslOn = "False"
            ' 389 and 636 are the standard ports for LDAP and for LDAP over SSL, and SSL starts
            ' off.
            myPortNo = "389"
            mySslPortNo = "636"
            ' The default bind method is SASL, not Simple.
            myAuthenticationMethod = AuthenticationMethod_Sasl
            myTimeOut = "60"
            mySearchBase = ""
            mySearchAttribute = ""
            ' The nested object is created here so that Copy and Equals can dereference
            ' SearchAttributeAuth on a new instance without a null check.
            mySearchAttributeAuth = New CSearchAttributeAuth()
        End Sub
    #End Region

    #Region "public methods"
        ''' <summary>
        ''' 複製を作成する
        ''' </summary>
        ''' <returns>複製</returns>
        Public Function Copy() As CLdapServerInfo
            Dim target As New CLdapServerInfo
            With target
                ' Strings are immutable, so assigning them directly leaves nothing mutable shared
                ' between the copy and the source.
                .ServerAddress = ServerAddress
                .SslOn = SslOn
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .AuthenticationMethod = AuthenticationMethod
                .TimeOut = TimeOut
                .SearchBase = SearchBase
                .SearchAttribute = SearchAttribute
                ' The nested object goes through its own Copy rather than a plain assignment, so
                ' later edits to the copy's SearchAttributeAuth do not reach the original. This
                ' line throws if SearchAttributeAuth has been set to Nothing.
                .SearchAttributeAuth = SearchAttributeAuth.Copy
            End With
            Return target
        End Function

        ''' <summary>
        ''' オブジェクトの値比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLdapServerInfo) As Boolean
            ' The comparison is ordinal and case-sensitive through String.Equals and returns False
            ' at the first field that differs. objInfo must not be Nothing, and neither may any
            ' property of this instance, because each one is dereferenced. Example: PortNo "389"
            ' against "0389" is unequal even though both strings name the same number.
            With objInfo
                If Not ServerAddress.Equals(.ServerAddress) Then Return False
                If Not SslOn.Equals(.SslOn) Then Return False
                If Not PortNo.Equals(.PortNo) Then Return False
                If Not SslPortNo.Equals(.SslPortNo) Then Return False
                If Not AuthenticationMethod.Equals(.AuthenticationMethod) Then Return False
                If Not TimeOut.Equals(.TimeOut) Then Return False
                If Not SearchBase.Equals(.SearchBase) Then Return False
                If Not SearchAttribute.Equals(.SearchAttribute) Then Return False
                ' The search-attribute part is decided by the nested type's own Equals.
                If Not SearchAttributeAuth.Equals(.SearchAttributeAuth) Then Return False
            End With
            Return True
        End Function
    #End Region

        ''' <summary>
        ''' A Boolean wrapper over mySslOn, marked XmlIgnore so the serialized form carries the SSL
        ''' flag only once, as the SslOn string.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()> Public Property IsSslOn() As Boolean
            Get
                Return CBool(mySslOn)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean yields "True" or "False", which the getter's CBool reads back,
                ' so a value set here round-trips exactly.
                mySslOn = CStr(value)
            End Set
        End Property
    End Class
End Namespace
