#Region "Imports"

Imports System

#End Region

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' There is no XmlType attribute, so any XML type name falls back to the class name.
    ''' </summary>
    Public Class CSupplicant

#Region "Constants"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' The EAPTYPE_ constants name values for EapType, and the ENCRYPTIONSTRENGTH_ constants
        ''' name values for EncryptionStrength. Both fields default to the empty string, which
        ''' matches none of these constants.
        ''' </summary>
        Public Const EAPTYPE_NONE As String = "None"
        Public Const EAPTYPE_EAPMD5 As String = "EapMd5"
        Public Const EAPTYPE_EAPTLS As String = "EapTls"
        Public Const EAPTYPE_EAPTTLS As String = "EapTtls"
        Public Const EAPTYPE_PEAP As String = "Peap"
        Public Const EAPTYPE_LEAP As String = "Leap"
        Public Const EAPTYPE_SERVERSPEC As String = "ServerSpec"
        Public Const ENCRYPTIONSTRENGTH_LOW As String = "Low"
        Public Const ENCRYPTIONSTRENGTH_MID As String = "Mid"
        Public Const ENCRYPTIONSTRENGTH_HIGH As String = "High"

#End Region

#Region "Properties"
        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[UserID] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myUserID As String = ""

        Public Property UserID() As String
            Get
                Return myUserID
            End Get
            Set(ByVal Value As String)
                myUserID = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[Password] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myPassword As String = ""

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[EapType] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myEapType As String = ""

        Public Property EapType() As String
            Get
                Return myEapType
            End Get
            Set(ByVal Value As String)
                myEapType = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[EapTtls] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myEapTtls As New CEapTtls()

        ''' <summary>
        ''' EapTtls, ClientCertificate and ServerCertificate start as new objects rather than
        ''' Nothing, so Copy and Equals can call into them. Setting any of them to Nothing makes
        ''' those calls throw.
        ''' </summary>
        Public Property EapTtls() As CEapTtls
            Get
                Return myEapTtls
            End Get
            Set(ByVal Value As CEapTtls)
                myEapTtls = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[ServerID] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myServerID As String = ""

        Public Property ServerID() As String
            Get
                Return myServerID
            End Get
            Set(ByVal Value As String)
                myServerID = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[ClientCertificate] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myClientCertificate As New CClientCertificate()

        Public Property ClientCertificate() As CClientCertificate
            Get
                Return myClientCertificate
            End Get
            Set(ByVal Value As CClientCertificate)
                myClientCertificate = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[EncryptionStrength] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myEncryptionStrength As String = ""

        Public Property EncryptionStrength() As String
            Get
                Return myEncryptionStrength
            End Get
            Set(ByVal Value As String)
                myEncryptionStrength = Value
            End Set
        End Property

        '''-----------------------------------------------------------------------------
        ''' <summary>
        ''' パラメータ項目[ServerCertificate] プロパティ
        ''' </summary>
        '''-----------------------------------------------------------------------------
        Private myServerCertificate As New CServerCertificate()

        Public Property ServerCertificate() As CServerCertificate
            Get
                Return myServerCertificate
            End Get
            Set(ByVal Value As CServerCertificate)
                myServerCertificate = Value
            End Set
        End Property

#End Region


#Region "Methods"
        ''' <summary>
        ''' The strings are shared because they cannot change. The three nested objects each go
        ''' through their own Copy.
        ''' </summary>
        Public Function Copy() As CSupplicant
            Dim objInfo As New CSupplicant()

            With objInfo
                .UserID = UserID
                .Password = Password
                .EapType = EapType
                .EapTtls = EapTtls.Copy()
                .ServerID = ServerID
                .ClientCertificate = ClientCertificate.Copy()
                .EncryptionStrength = EncryptionStrength
                .ServerCertificate = ServerCertificate.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Each string, including Password, is compared case-sensitive, and the nested parts use
        ''' their own Equals. Passing Nothing throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSupplicant) As Boolean
            With objInfo
                If Not UserID.Equals(.UserID) Then Return False
                If Not Password.Equals(.Password) Then Return False
                If Not EapType.Equals(.EapType) Then Return False
                If Not EapTtls.Equals(.EapTtls) Then Return False
                If Not ServerID.Equals(.ServerID) Then Return False
                If Not ClientCertificate.Equals(.ClientCertificate) Then Return False
                If Not EncryptionStrength.Equals(.EncryptionStrength) Then Return False
                If Not ServerCertificate.Equals(.ServerCertificate) Then Return False

            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
