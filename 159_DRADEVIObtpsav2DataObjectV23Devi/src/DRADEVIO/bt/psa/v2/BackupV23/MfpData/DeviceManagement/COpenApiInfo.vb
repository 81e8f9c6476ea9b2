' Holds the connection settings for one device's OpenApi link: a connection flag, plain and SSL
' ports, credentials with a flag for saving them, an SSL switch and two URIs. Copy and Equals both
' go through all nine values. A new field must therefore be added to both methods, or it will not
' be carried over or compared.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports System
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
	Public Class COpenApiInfo

		Private myIsConnected As Boolean = False
		''' <summary>
		''' These are the defaults for a new instance, and Copy carries them over unchanged.
		''' </summary>
		Private myPort As Integer = 50001
		Private mySslPort As Integer = 50003
		''' <summary>
		''' The strings start as "", and Equals relies on this: it calls String.Equals on each field
		''' directly, so a field set to Nothing would throw NullReferenceException there.
		''' </summary>
		Private myOpenApiUserName As String = ""
		Private myOpenApiPassword As String = ""
		Private mySaveOpenApiUserPassword As Boolean = False
		Private mySSLOn As Boolean = False
		Private myKMNetHttpdOpenAPiUri As String = ""
        Private myKMNetHttpdOpenAPiSslUri As String = ""

		Public Property IsConnected() As Boolean
			Get
                Return myIsConnected
			End Get
			Set(ByVal Value As Boolean)
				myIsConnected = Value
			End Set
		End Property

		Public Property Port() As Integer
			Get
                Return myPort
			End Get
			Set(ByVal Value As Integer)
				myPort = Value
			End Set
        End Property

        Public Property SslPort() As Integer
            Get
                Return mySslPort
            End Get
            Set(ByVal Value As Integer)
                mySslPort = Value
            End Set
        End Property

		Public Property OpenApiUserName() As String
			Get
                Return myOpenApiUserName
			End Get
			Set(ByVal Value As String)
				myOpenApiUserName = Value
			End Set
		End Property

		Public Property OpenApiPassword() As String
			Get
                Return myOpenApiPassword
			End Get
			Set(ByVal Value As String)
				myOpenApiPassword = Value
			End Set
		End Property

		Public Property SaveOpenApiUserPassword() As Boolean
			Get
                Return mySaveOpenApiUserPassword
			End Get
			Set(ByVal Value As Boolean)
				mySaveOpenApiUserPassword = Value
			End Set
		End Property

		Public Property SSLOn() As Boolean
			Get
                Return mySSLOn
			End Get
			Set(ByVal Value As Boolean)
				mySSLOn = Value
			End Set
		End Property


		Public Property KMNetHttpdOpenAPiUri() As String
			Get
                Return myKMNetHttpdOpenAPiUri
			End Get
			Set(ByVal Value As String)
				myKMNetHttpdOpenAPiUri = Value
			End Set
		End Property

		Public Property KMNetHttpdOpenAPiSslUri() As String
			Get
                Return myKMNetHttpdOpenAPiSslUri
			End Get
			Set(ByVal Value As String)
				myKMNetHttpdOpenAPiSslUri = Value
			End Set
		End Property

		Public Sub New()

		End Sub

		''' <summary>
		''' Copies field by field. All members are values or strings, so the copy shares no mutable
		''' state with the original.
		''' </summary>
		Public Function Copy() As COpenApiInfo
			Dim objInfo As New COpenApiInfo
			With objInfo
				.IsConnected = IsConnected
				.Port = Port
                .SslPort = SslPort
				.OpenApiUserName = OpenApiUserName
				.OpenApiPassword = OpenApiPassword
				.SaveOpenApiUserPassword = SaveOpenApiUserPassword
				.SSLOn = SSLOn
				.KMNetHttpdOpenAPiUri = KMNetHttpdOpenAPiUri
				.KMNetHttpdOpenAPiSslUri = KMNetHttpdOpenAPiSslUri
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Compares every field in order and returns at the first difference. String comparison is
		''' ordinal, so case differences count. objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As COpenApiInfo) As Boolean
			With objInfo
				If Not IsConnected.Equals(.IsConnected) Then Return False
				If Not Port.Equals(.Port) Then Return False
                If Not SslPort.Equals(.SslPort) Then Return False
				If Not OpenApiUserName.Equals(.OpenApiUserName) Then Return False
				If Not OpenApiPassword.Equals(.OpenApiPassword) Then Return False
				If Not SaveOpenApiUserPassword.Equals(.SaveOpenApiUserPassword) Then Return False
				If Not SSLOn.Equals(.SSLOn) Then Return False
				If Not KMNetHttpdOpenAPiUri.Equals(.KMNetHttpdOpenAPiUri) Then Return False
				If Not KMNetHttpdOpenAPiSslUri.Equals(.KMNetHttpdOpenAPiSslUri) Then Return False
			End With
			Return True
		End Function


	End Class


End Namespace
