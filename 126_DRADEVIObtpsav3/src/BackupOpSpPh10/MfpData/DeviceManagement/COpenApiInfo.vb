' Holds the settings for connecting to one device's OpenApi. These are a plain port and an SSL
' port, a user name and password, a flag for keeping those credentials, an SSL flag, the two URIs,
' and a connected flag. Each value is a property over a private field with a default: ports 50001
' and 50003, empty strings, and flags False. Copy produces an independent member-wise duplicate,
' and Equals compares every property in turn.
Option Strict On
Imports System

Namespace BackupOpSpPh10.MfpData.DeviceManagement
''' <summary>
''' OpenAPI接続情報クラス
''' </summary>
Public Class COpenApiInfo

#Region " Private変数宣言 "
    ''' <summary>接続済みかどうか</summary>
    Private myIsConnected As Boolean = False
    ''' <summary>ポート番号</summary>
    Private myPort As Integer = 50001
    ''' <summary>SSLポート番号</summary>
    Private mySslPort As Integer = 50003
    ''' <summary>OpenAPIユーザ名</summary>
    Private myOpenApiUserName As String = ""
    ''' <summary>OpenAPIパスワード</summary>
    Private myOpenApiPassword As String = ""
    ''' <summary>OpenAPIユーザ・パスワードを保存するかどうか</summary>
    Private mySaveOpenApiUserPassword As Boolean = False
    ''' <summary>SSL使用有無</summary>
    Private mySSLOn As Boolean = False
    ''' <summary>OpenAPI URI</summary>
    Private myKMNetHttpdOpenAPiUri As String = ""
    ''' <summary>OpenAPI SSL URI</summary>
    Private myKMNetHttpdOpenAPiSslUri As String = ""
#End Region

#Region " Property定義 "

    ''' <summary>接続済みかどうか</summary>
    Public Property IsConnected() As Boolean
        Set(ByVal value As Boolean)
            Me.myIsConnected = value
        End Set
        Get
            Return Me.myIsConnected
        End Get
    End Property

    ''' <summary>ポート番号</summary>
    Public Property Port() As Integer
        Set(ByVal value As Integer)
            Me.myPort = value
        End Set
        Get
            Return Me.myPort
        End Get
    End Property

    ''' <summary>SSLポート番号</summary>
    Public Property SslPort() As Integer
        Set(ByVal value As Integer)
            Me.mySslPort = value
        End Set
        Get
            Return Me.mySslPort
        End Get
    End Property

    ''' <summary>OpenAPIユーザ名</summary>
    Public Property OpenApiUserName() As String
        Set(ByVal value As String)
            Me.myOpenApiUserName = value
        End Set
        Get
            Return Me.myOpenApiUserName
        End Get
    End Property

    ''' <summary>OpenAPIパスワード</summary>
    Public Property OpenApiPassword() As String
        Set(ByVal value As String)
            Me.myOpenApiPassword = value
        End Set
        Get
            Return Me.myOpenApiPassword
        End Get
    End Property

    ''' <summary>OpenAPIユーザ・パスワードを保存するかどうか</summary>
    Public Property SaveOpenApiUserPassword() As Boolean
        Set(ByVal value As Boolean)
            Me.mySaveOpenApiUserPassword = value
        End Set
        Get
            Return Me.mySaveOpenApiUserPassword
        End Get
    End Property

    ''' <summary>SSL使用有無</summary>
    Public Property SSLOn() As Boolean
        Set(ByVal value As Boolean)
            Me.mySSLOn = value
        End Set
        Get
            Return Me.mySSLOn
        End Get
    End Property

    ''' <summary>OpenAPI URI</summary>
    Public Property KMNetHttpdOpenAPiUri() As String
        Set(ByVal value As String)
            Me.myKMNetHttpdOpenAPiUri = value
        End Set
        Get
            Return Me.myKMNetHttpdOpenAPiUri
        End Get
    End Property

    ''' <summary>OpenAPI SSL URI</summary>
    Public Property KMNetHttpdOpenAPiSslUri() As String
        Set(ByVal value As String)
            Me.myKMNetHttpdOpenAPiSslUri = value
        End Set
        Get
            Return Me.myKMNetHttpdOpenAPiSslUri
        End Get
    End Property

#End Region

#Region " Copy "
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>COpenApiInfo</returns>
    Public Function Copy() As COpenApiInfo
        ' All members are value types or immutable strings, so this member-wise copy leaves no
        ' mutable state shared between the two objects.
        Dim newObj As New COpenApiInfo
        With newObj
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

        Return newObj
    End Function
#End Region

#Region " Equals "
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo">比較対象オブジェクトデータ</param>
    ''' <returns>bool</returns>
    Public Function Equals(ByVal objInfo As COpenApiInfo) As Boolean
        ' objInfo must not be Nothing. The string properties on this instance must also not be
        ' Nothing, since Equals is called on them. String.Equals is ordinal and case-sensitive, so
        ' a user name that differs only in case counts as different. IsConnected is compared as
        ' well, so two otherwise identical settings differ while only one of them is connected.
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
            ' The plain and SSL URIs are compared separately, so a change to either one makes the
            ' objects unequal even when SSLOn selects the other.
            If Me.KMNetHttpdOpenAPiUri.Equals(.KMNetHttpdOpenAPiUri) = False Then
                Return False
            End If
            If Me.KMNetHttpdOpenAPiSslUri.Equals(.KMNetHttpdOpenAPiSslUri) = False Then
                Return False
            End If
        End With

        Return True
    End Function
#End Region

End Class
End Namespace
