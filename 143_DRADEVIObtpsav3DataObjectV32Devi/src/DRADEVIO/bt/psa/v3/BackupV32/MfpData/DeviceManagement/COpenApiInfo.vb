' Holds one device's OpenAPI connection settings: a connected flag, the plain and SSL ports, the
' user name and password with a flag for whether to save them, the SSL switch, and two URIs for
' PrivoVioHttpd. Every property is a plain field wrapper with no validation, so ranges and formats
' are left to the caller. Copy and the Equals overload both cover all nine properties, so a new
' setting has to be added to each if a copy is still to compare equal to its source.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace Global.DRADEVIO.bt.psa.v3.BackupV32.MfpData.DeviceManagement
    ''' <summary>
    ''' OPENAPI設定情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COpenApiInfo

        '接続状態
        Private myIsConnected As Boolean = False
        Public Property IsConnected() As Boolean
            Get
                Return myIsConnected
            End Get
            Set(ByVal Value As Boolean)
                myIsConnected = Value
            End Set
        End Property

        'ポート
        Private myPort As Integer = 50001
        ''' <summary>
        ''' Defaults to 50001 until a caller sets it; no range check is made, so any Integer is
        ''' stored as given.
        ''' </summary>
        Public Property Port() As Integer
            Get
                Return myPort
            End Get
            Set(ByVal Value As Integer)
                myPort = Value
            End Set
        End Property

        'SSLポート
        Private mySslPort As Integer = 50003
        ''' <summary>
        ''' Defaults to 50003 and is stored apart from Port, so both values are kept whatever SSLOn
        ''' is set to.
        ''' </summary>
        Public Property SslPort() As Integer
            Get
                Return mySslPort
            End Get
            Set(ByVal Value As Integer)
                mySslPort = Value
            End Set
        End Property

        'ユーザー名
        Private myOpenApiUserName As String = ""
        Public Property OpenApiUserName() As String
            Get
                Return myOpenApiUserName
            End Get
            Set(ByVal Value As String)
                myOpenApiUserName = Value
            End Set
        End Property

        'パスワード
        Private myOpenApiPassword As String = ""
        Public Property OpenApiPassword() As String
            Get
                Return myOpenApiPassword
            End Get
            Set(ByVal Value As String)
                myOpenApiPassword = Value
            End Set
        End Property

        '保存するかどうか
        Private mySaveOpenApiUserPassword As Boolean = False
        ''' <summary>
        ''' Only a stored flag; this class keeps the user name and password whatever its value and
        ''' leaves acting on it to callers.
        ''' </summary>
        Public Property SaveOpenApiUserPassword() As Boolean
            Get
                Return mySaveOpenApiUserPassword
            End Get
            Set(ByVal Value As Boolean)
                mySaveOpenApiUserPassword = Value
            End Set
        End Property

        'SSL通信
        Private mySSLOn As Boolean = False
        Public Property SSLOn() As Boolean
            Get
                Return mySSLOn
            End Get
            Set(ByVal Value As Boolean)
                mySSLOn = Value
            End Set
        End Property

        'PrivoVioHttpd用Uri
        Private myPrivoVioHttpdOpenAPiUri As String = ""
        Public Property PrivoVioHttpdOpenAPiUri() As String
            Get
                Return myPrivoVioHttpdOpenAPiUri
            End Get
            Set(ByVal Value As String)
                myPrivoVioHttpdOpenAPiUri = Value
            End Set
        End Property

        'PrivoVioHttpd用SslUri
        Private myPrivoVioHttpdOpenAPiSslUri As String = ""
        Public Property PrivoVioHttpdOpenAPiSslUri() As String
            Get
                Return myPrivoVioHttpdOpenAPiSslUri
            End Get
            Set(ByVal Value As String)
                myPrivoVioHttpdOpenAPiSslUri = Value
            End Set
        End Property


        Public Sub New()
        End Sub
        ''' <summary>
        ''' Builds a new instance and assigns each property in turn; string values are immutable, so
        ''' later changes to the copy do not reach this instance.
        ''' </summary>
        Public Function Copy() As COpenApiInfo
            Dim target As New COpenApiInfo
            With target
                .IsConnected = Me.IsConnected
                .Port = Me.Port
                ' Without a leading dot, SslPort binds to Me.SslPort rather than to the With
                ' target, so the source's value is still the one copied.
                .SslPort = SslPort
                .OpenApiUserName = Me.OpenApiUserName
                .OpenApiPassword = Me.OpenApiPassword
                .SaveOpenApiUserPassword = Me.SaveOpenApiUserPassword
                .SSLOn = Me.SSLOn
                .PrivoVioHttpdOpenAPiUri = Me.PrivoVioHttpdOpenAPiUri
                .PrivoVioHttpdOpenAPiSslUri = Me.PrivoVioHttpdOpenAPiSslUri
            End With
            Return target
        End Function

        ''' <summary>
        ''' Checks all nine properties in turn and returns False at the first mismatch. The string
        ''' properties use String.Equals, an ordinal, case-sensitive comparison, so user names that
        ''' differ only in case count as different.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenApiInfo) As Boolean
            With objInfo
                If (Me.IsConnected.Equals(.IsConnected) = False) Then
                    Return False
                End If
                If (Me.Port.Equals(.Port) = False) Then
                    Return False
                End If
                If (Me.SslPort.Equals(.SslPort) = False) Then
                    Return False
                End If
                If (Me.OpenApiUserName.Equals(.OpenApiUserName) = False) Then
                    Return False
                End If
                If (Me.OpenApiPassword.Equals(.OpenApiPassword) = False) Then
                    Return False
                End If
                If (Me.SaveOpenApiUserPassword.Equals(.SaveOpenApiUserPassword) = False) Then
                    Return False
                End If
                If (Me.SSLOn.Equals(.SSLOn) = False) Then
                    Return False
                End If
                If (Me.PrivoVioHttpdOpenAPiUri.Equals(.PrivoVioHttpdOpenAPiUri) = False) Then
                    Return False
                End If
                If (Me.PrivoVioHttpdOpenAPiSslUri.Equals(.PrivoVioHttpdOpenAPiSslUri) = False) Then
                    Return False
                End If
                Return True
            End With
        End Function

    End Class
End Namespace
