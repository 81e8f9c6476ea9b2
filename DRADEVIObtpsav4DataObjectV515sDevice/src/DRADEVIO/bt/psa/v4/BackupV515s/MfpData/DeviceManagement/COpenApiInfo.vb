' Stores connection settings for one device: a connected flag, a plain and an SSL port, a user
' name and password with a flag on whether to keep them, an SSL switch and two URI strings. Every
' property is a plain get and set with no validation, so any port number or string is accepted.
' Copy gives a new instance with the same nine values, and Equals compares those nine values one
' by one.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s.MfpData.DeviceManagement
Public Class COpenApiInfo
  Private myIsConnected As Boolean = False
  ''' <summary>
  ''' A new instance starts with port 50001 and SSL port 50003.
  ''' </summary>
  Private myPort As Integer = 50001
  Private mySslPort As Integer = 50003
  ''' <summary>
  ''' String fields start empty rather than Nothing, so Equals can call String.Equals on them for a
  ''' fresh instance.
  ''' </summary>
  Private myOpenApiUserName As String = ""
  Private myOpenApiPassword As String = ""
  Private mySaveOpenApiUserPassword As Boolean = False
  Private mySSLOn As Boolean = False
  Private myKMNetHttpdOpenAPiUri As String = ""
  Private myKMNetHttpdOpenAPiSslUri As String = ""
  Public Property IsConnected As Boolean
    Get
      Return myIsConnected
    End Get
    Set(ByVal value As Boolean)
      myIsConnected = value
    End Set
  End Property
  Public Property Port As Integer
    Get
      Return myPort
    End Get
    Set(ByVal value As Integer)
      myPort = value
    End Set
  End Property
  Public Property SslPort As Integer
    Get
      Return mySslPort
    End Get
    Set(ByVal value As Integer)
      mySslPort = value
    End Set
  End Property
  Public Property OpenApiUserName As String
    Get
      Return myOpenApiUserName
    End Get
    Set(ByVal value As String)
      myOpenApiUserName = value
    End Set
  End Property
  Public Property OpenApiPassword As String
    Get
      Return myOpenApiPassword
    End Get
    Set(ByVal value As String)
      myOpenApiPassword = value
    End Set
  End Property
  Public Property SaveOpenApiUserPassword As Boolean
    Get
      Return mySaveOpenApiUserPassword
    End Get
    Set(ByVal value As Boolean)
      mySaveOpenApiUserPassword = value
    End Set
  End Property
  Public Property SSLOn As Boolean
    Get
      Return mySSLOn
    End Get
    Set(ByVal value As Boolean)
      mySSLOn = value
    End Set
  End Property
  Public Property KMNetHttpdOpenAPiUri As String
    Get
      Return myKMNetHttpdOpenAPiUri
    End Get
    Set(ByVal value As String)
      myKMNetHttpdOpenAPiUri = value
    End Set
  End Property
  Public Property KMNetHttpdOpenAPiSslUri As String
    Get
      Return myKMNetHttpdOpenAPiSslUri
    End Get
    Set(ByVal value As String)
      myKMNetHttpdOpenAPiSslUri = value
    End Set
  End Property
#Region "Framework"
  ''' <summary>
  ''' Strings are immutable, so sharing their references leaves the copy unaffected by later changes
  ''' to the source.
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
  ''' Checks the nine properties in declaration order and returns at the first mismatch. The
  ''' argument itself must not be Nothing. If a string on this instance has been set to Nothing the
  ''' call throws, while Nothing on the argument's side just gives False.
  ''' </summary>
  Public Overloads Function Equals(ByVal objInfo As COpenApiInfo) As Boolean
    With objInfo
      If Not IsConnected.Equals(.IsConnected) Then
        Return False
      End If
      If Not Port.Equals(.Port) Then
        Return False
      End If
      If Not SslPort.Equals(.SslPort) Then
        Return False
      End If
      ' String.Equals is ordinal and case-sensitive, so names differing only in letter case count
      ' as different.
      If Not OpenApiUserName.Equals(.OpenApiUserName) Then
        Return False
      End If
      If Not OpenApiPassword.Equals(.OpenApiPassword) Then
        Return False
      End If
      If Not SaveOpenApiUserPassword.Equals(.SaveOpenApiUserPassword) Then
        Return False
      End If
      If Not SSLOn.Equals(.SSLOn) Then
        Return False
      End If
      ' The URIs are compared as plain text, so the same address written with different letter
      ' case is a mismatch.
      If Not KMNetHttpdOpenAPiUri.Equals(.KMNetHttpdOpenAPiUri) Then
        Return False
      End If
      If Not KMNetHttpdOpenAPiSslUri.Equals(.KMNetHttpdOpenAPiSslUri) Then
        Return False
      End If
    End With
    Return True
  End Function

#End Region

End Class
End Namespace
