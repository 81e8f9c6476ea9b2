' Carries the Open API connection settings for one device as plain properties over private fields
' with defaults. Copy produces a new instance with every property taken from this one. Equals
' checks the same nine properties in the same order, so a copy compares equal to its source as
' long as none of its strings is Nothing.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Namespace Global.DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement
    Public Class COpenApiInfo

        Private myIsConnected As Boolean = False
        ''' <summary>
        ''' 50001 and 50003 are only the values a new instance starts with. Port and SslPort accept
        ''' any Integer without a range check.
        ''' </summary>
        Private myPort As Integer = 50001
        Private mySslPort As Integer = 50003
        ''' <summary>
        ''' The string fields start as empty strings because Equals calls their own Equals method. A
        ''' property set to Nothing makes Equals raise NullReferenceException when it reaches that
        ''' property.
        ''' </summary>
        Private myOpenApiUserName As String = ""
        Private myOpenApiPassword As String = ""
        Private mySaveOpenApiUserPassword As Boolean = False
        ''' <summary>
        ''' SSLOn only stores the choice. Nothing in this class switches between Port and SslPort,
        ''' or between the two URIs, based on it.
        ''' </summary>
        Private mySSLOn As Boolean = False
        Private myKMNetHttpdOpenAPiUri As String = ""
        Private myKMNetHttpdOpenAPiSslUri As String = ""

        Public Property IsConnected() As Boolean
            Get
                Return Me.myIsConnected
            End Get
            Set(ByVal value As Boolean)
                Me.myIsConnected = value
            End Set
        End Property

        Public Property Port() As Integer
            Get
                Return Me.myPort
            End Get
            Set(ByVal value As Integer)
                Me.myPort = value
            End Set
        End Property

        Public Property SslPort() As Integer
            Get
                Return Me.mySslPort
            End Get
            Set(ByVal value As Integer)
                Me.mySslPort = value
            End Set
        End Property

        Public Property OpenApiUserName() As String
            Get
                Return Me.myOpenApiUserName
            End Get
            Set(ByVal value As String)
                Me.myOpenApiUserName = value
            End Set
        End Property

        Public Property OpenApiPassword() As String
            Get
                Return Me.myOpenApiPassword
            End Get
            Set(ByVal value As String)
                Me.myOpenApiPassword = value
            End Set
        End Property

        Public Property SaveOpenApiUserPassword() As Boolean
            Get
                Return Me.mySaveOpenApiUserPassword
            End Get
            Set(ByVal value As Boolean)
                Me.mySaveOpenApiUserPassword = value
            End Set
        End Property

        Public Property SSLOn() As Boolean
            Get
                Return Me.mySSLOn
            End Get
            Set(ByVal value As Boolean)
                Me.mySSLOn = value
            End Set
        End Property


        Public Property KMNetHttpdOpenAPiUri() As String
            Get
                Return Me.myKMNetHttpdOpenAPiUri
            End Get
            Set(ByVal value As String)
                Me.myKMNetHttpdOpenAPiUri = value
            End Set
        End Property

        Public Property KMNetHttpdOpenAPiSslUri() As String
            Get
                Return Me.myKMNetHttpdOpenAPiSslUri
            End Get
            Set(ByVal value As String)
                Me.myKMNetHttpdOpenAPiSslUri = value
            End Set
        End Property

        Public Sub New()

        End Sub


        Public Function Copy() As COpenApiInfo
            ' Starts from a default instance, but every field is overwritten below, so the
            ' defaults never reach the copy.
            Dim answer As New COpenApiInfo
            With answer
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
            Return answer
        End Function

        Public Overloads Function Equals(ByVal objInfo As COpenApiInfo) As Boolean
            ' objInfo must not be Nothing, since the With block reads its members directly.
            ' Strings are compared with String.Equals, which is ordinal and case-sensitive, so
            ' user names "Admin" and "admin" differ. The first mismatch returns False.
            With objInfo
                If Me.IsConnected.Equals(.IsConnected) = False Then
                    Return False
                End If
                If Me.Port.Equals(.Port) = False Then
                    Return False
                End If
                If Me.SslPort.Equals(.SslPort) = False Then
                    Return False
                End If
                If Me.OpenApiUserName.Equals(.OpenApiUserName) = False Then
                    Return False
                End If
                If Me.OpenApiPassword.Equals(.OpenApiPassword) = False Then
                    Return False
                End If
                If Me.SaveOpenApiUserPassword.Equals(.SaveOpenApiUserPassword) = False Then
                    Return False
                End If
                If Me.SSLOn.Equals(.SSLOn) = False Then
                    Return False
                End If
                ' The URIs are compared as plain text, so a trailing slash or a change of letter
                ' case counts as a difference.
                If Me.KMNetHttpdOpenAPiUri.Equals(.KMNetHttpdOpenAPiUri) = False Then
                    Return False
                End If
                If Me.KMNetHttpdOpenAPiSslUri.Equals(.KMNetHttpdOpenAPiSslUri) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
