' Holds the settings for connecting to a device over its API: connection state, plain and SSL
' ports, user name and password, whether those credentials are to be saved, whether SSL is used,
' and two URI strings. Copy builds a new object field by field and Equals compares the same nine
' fields, so both must be updated together when a field is added. All fields are value types or
' strings, so a copy does not depend on its source.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Namespace Global.DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement

#Region "Class"

    Public Class COpenApiInfo

#Region "Member"

        ''' <summary>
        ''' Defaults give a disconnected, non-SSL configuration with the two default ports and empty
        ''' credentials and URIs.
        ''' </summary>
        Private myIsConnected As Boolean = False
        Private myPort As Integer = 50001
        Private mySslPort As Integer = 50003
        ''' <summary>
        ''' Strings start empty rather than Nothing because Equals calls .Equals on this object's
        ''' own strings.
        ''' </summary>
        Private myOpenApiUserName As String = ""
        Private myOpenApiPassword As String = ""
        Private mySaveOpenApiUserPassword As Boolean = False
        Private mySSLOn As Boolean = False

        'KMNetHttpd関連設定
        Private myKMNetHttpdOpenAPiUri As String = ""
        Private myKMNetHttpdOpenAPiSslUri As String = ""

#End Region

#Region "Property"

        Public Property IsConnected() As Boolean
            Get
                Return myIsConnected
            End Get
            Set(ByVal value As Boolean)
                myIsConnected = value
            End Set
        End Property
        Public Property Port() As Integer
            Get
                Return myPort
            End Get
            Set(ByVal value As Integer)
                myPort = value
            End Set
        End Property
        Public Property SslPort() As Integer
            Get
                Return mySslPort
            End Get
            Set(ByVal value As Integer)
                mySslPort = value
            End Set
        End Property
        Public Property OpenApiUserName() As String
            Get
                Return myOpenApiUserName
            End Get
            Set(ByVal value As String)
                myOpenApiUserName = value
            End Set
        End Property
        Public Property OpenApiPassword() As String
            Get
                Return myOpenApiPassword
            End Get
            Set(ByVal value As String)
                myOpenApiPassword = value
            End Set
        End Property
        Public Property SaveOpenApiUserPassword() As Boolean
            Get
                Return mySaveOpenApiUserPassword
            End Get
            Set(ByVal value As Boolean)
                mySaveOpenApiUserPassword = value
            End Set
        End Property
        Public Property SSLOn() As Boolean
            Get
                Return mySSLOn
            End Get
            Set(ByVal value As Boolean)
                mySSLOn = value
            End Set
        End Property

        Public Property KMNetHttpdOpenAPiUri() As String
            Get
                Return myKMNetHttpdOpenAPiUri
            End Get
            Set(ByVal value As String)
                myKMNetHttpdOpenAPiUri = value
            End Set
        End Property

        Public Property KMNetHttpdOpenAPiSslUri() As String
            Get
                Return myKMNetHttpdOpenAPiSslUri
            End Get
            Set(ByVal value As String)
                myKMNetHttpdOpenAPiSslUri = value
            End Set
        End Property

#End Region


#Region "コンストラクタ"

        'コンストラクタ
        Public Sub New()
        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' Strings are immutable, so sharing them between the copy and the source keeps the two
        ''' independent; the password is copied along with every other field.
        ''' </summary>
        Public Function Copy() As COpenApiInfo
            Dim objResult As COpenApiInfo = New COpenApiInfo
            With objResult
                .IsConnected = Me.IsConnected
                .Port = Me.Port
                .SslPort = Me.SslPort
                .OpenApiUserName = Me.OpenApiUserName
                .OpenApiPassword = Me.OpenApiPassword
                .SaveOpenApiUserPassword = Me.SaveOpenApiUserPassword
                .SSLOn = Me.SSLOn
                .KMNetHttpdOpenAPiUri = Me.KMNetHttpdOpenAPiUri
                .KMNetHttpdOpenAPiSslUri = Me.KMNetHttpdOpenAPiSslUri
            End With
            Return objResult
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing; the first mismatch returns False, and string fields are
        ''' compared ordinally and case-sensitively.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenApiInfo) As Boolean
            With objInfo
                If Not Me.IsConnected.Equals(.IsConnected) Then
                    Return False
                End If
                If Not Me.Port.Equals(.Port) Then
                    Return False
                End If
                If Not Me.SslPort.Equals(.SslPort) Then
                    Return False
                End If
                ' Needs this object's user name, password and URI strings to be non-null; the
                ' argument's strings may be Nothing and then simply compare unequal.
                If Not Me.OpenApiUserName.Equals(.OpenApiUserName) Then
                    Return False
                End If
                If Not Me.OpenApiPassword.Equals(.OpenApiPassword) Then
                    Return False
                End If
                If Not Me.SaveOpenApiUserPassword.Equals(.SaveOpenApiUserPassword) Then
                    Return False
                End If
                If Not Me.SSLOn.Equals(.SSLOn) Then
                    Return False
                End If
                If Not Me.KMNetHttpdOpenAPiUri.Equals(.KMNetHttpdOpenAPiUri) Then
                    Return False
                End If
                If Not Me.KMNetHttpdOpenAPiSslUri.Equals(.KMNetHttpdOpenAPiSslUri) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

#End Region

End Namespace
