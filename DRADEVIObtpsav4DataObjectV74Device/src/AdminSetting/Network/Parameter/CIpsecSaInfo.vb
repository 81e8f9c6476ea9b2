Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

''' <summary>
''' One security association. The constructor uses literal strings that equal the constants below,
''' so keep the two in step if a constant changes.
''' </summary>
<XmlTypeAttribute(TypeName:="IpsecSaInfo")> _
Public Class CIpsecSaInfo

#Region "Constデータ"

    '共通定数
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

    'IkeMode InfoCapsuleMode
    Public Const CapsuleMode_Tunnel As String = "Tunnel"
    Public Const CapsuleMode_TransPort As String = "TransPort"

    'InfoKeyExchange
    Public Const KeyExchange_Ikev1 As String = "Ikev1"
    Public Const KeyExchange_Ikev2 As String = "Ikev2"
    Public Const KeyExchange_Manual As String = "Manual"

    'InfoKeyExchangeAuth
    Public Const KeyExchangeAuth_Psk As String = "Psk"
    Public Const KeyExchangeAuth_Cert As String = "Cert"

    'InfoKeyExchangeAuthPeer
    Public Const KeyExchangeAuthPeer_Psk As String = "Psk"
    Public Const KeyExchangeAuthPeer_Cert As String = "Cert"
    Public Const KeyExchangeAuthPeer_Both As String = "Both"

    'InfoSecurityProtocol
    Public Const SecurityProtocol_Off As String = "Off"
    ''' <summary>
    ''' Esp_Ah is the exact value CIpsecSaInfoList.IsDuplicateEspAh looks for.
    ''' </summary>
    Public Const SecurityProtocol_Ah As String = "Ah"
    Public Const SecurityProtocol_Esp As String = "Esp"
    Public Const SecurityProtocol_EspAh As String = "Esp_Ah"

    'InfoEspEncryptionAlgorithm
    Public Const EspEncryptionAlgorithm_Off As String = "Off"
    Public Const EspEncryptionAlgorithm_DesCbc As String = "Des_Cbc"
    Public Const EspEncryptionAlgorithm_3DesCbc As String = "3Des_Cbc"
    Public Const EspEncryptionAlgorithm_AesCbc As String = "Aes_Cbc"
    Public Const EspEncryptionAlgorithm_AesCtr As String = "Aes_Ctr"
    Public Const EspEncryptionAlgorithm_EspNull As String = "Esp_Null"

    'InfoEspAuthAlgorithm
    Public Const EspAuthAlgorithm_Off As String = "Off"
    Public Const EspAuthAlgorithm_Md5 As String = "Md5"
    Public Const EspAuthAlgorithm_Sha1 As String = "Sha1"

    'InfoAhAuthAlgorithm
    Public Const AhAuthAlgorithm_Off As String = "Off"
    Public Const AhAuthAlgorithm_Md5 As String = "Md5"
    Public Const AhAuthAlgorithm_Sha1 As String = "Sha1"
    Public Const AhAuthAlgorithm_Sha2 As String = "Sha2"

#End Region

#Region "変数"
    Private myIndex As String
    Private myEntry As String
    Private myName As String
    Private myCapsuleMode As String
    Private mySecurityProtocol As String
    Private myKeyExchange As String
    Private myKeyExchangeAuth As String
    Private myKeyExchangeAuthPeer As String
    Private myEsn As String
    Private myReplayDetection As String
    Private myEspEncryptionAlgorithm As String
    ''' <summary>
    ''' Each algorithm is held twice: as a string choice and as a detail object. The two are copied
    ''' and compared separately, and nothing here keeps them consistent.
    ''' </summary>
    Private myEspEncryptionAlgorithmInfo As CEspEncryptionAlgorithmInfo
    Private myEspAuthAlgorithm As String
    Private myEspAuthAlgorithmInfo As CEspAuthAlgorithmInfo
    Private myAhAuthAlgorithm As String
    Private myAhAuthAlgorithmInfo As CAhAuthAlgorithmInfo
    Private myTunnelEndPoint As String
    Private myScrapTime As String
    Private myPerfectForwardSecrecy As String
    Private myDiffieHellman1 As String
    Private myDiffieHellman2 As CDiffieHellman
    Private myIpsecManual As CIpsecManual
#End Region

#Region "プロパティ"


    Public Property Index() As String
        Get
            Return Me.myIndex
        End Get
        Set(ByVal Value As String)
            Me.myIndex = Value
        End Set
    End Property

    Public Property Entry() As String
        Get
            Return Me.myEntry
        End Get
        Set(ByVal Value As String)
            Me.myEntry = Value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return Me.myName
        End Get
        Set(ByVal Value As String)
            Me.myName = Value
        End Set
    End Property

    Public Property CapsuleMode() As String
        Get
            Return Me.myCapsuleMode
        End Get
        Set(ByVal Value As String)
            Me.myCapsuleMode = Value
        End Set
    End Property

    Public Property SecurityProtocol() As String
        Get
            Return Me.mySecurityProtocol
        End Get
        Set(ByVal Value As String)
            Me.mySecurityProtocol = Value
        End Set
    End Property

    Public Property KeyExchange() As String
        Get
            Return Me.myKeyExchange
        End Get
        Set(ByVal Value As String)
            Me.myKeyExchange = Value
        End Set
    End Property

    Public Property KeyExchangeAuth() As String
        Get
            Return Me.myKeyExchangeAuth
        End Get
        Set(ByVal Value As String)
            Me.myKeyExchangeAuth = Value
        End Set
    End Property

    Public Property KeyExchangeAuthPeer() As String
        Get
            Return Me.myKeyExchangeAuthPeer
        End Get
        Set(ByVal Value As String)
            Me.myKeyExchangeAuthPeer = Value
        End Set
    End Property

    Public Property Esn() As String
        Get
            Return Me.myEsn
        End Get
        Set(ByVal Value As String)
            Me.myEsn = Value
        End Set
    End Property

    Public Property ReplayDetection() As String
        Get
            Return Me.myReplayDetection
        End Get
        Set(ByVal Value As String)
            Me.myReplayDetection = Value
        End Set
    End Property

    Public Property EspEncryptionAlgorithm() As String
        Get
            Return Me.myEspEncryptionAlgorithm
        End Get
        Set(ByVal Value As String)
            Me.myEspEncryptionAlgorithm = Value
        End Set
    End Property

    Public Property EspEncryptionAlgorithmInfo() As CEspEncryptionAlgorithmInfo
        Get
            Return Me.myEspEncryptionAlgorithmInfo
        End Get
        Set(ByVal Value As CEspEncryptionAlgorithmInfo)
            Me.myEspEncryptionAlgorithmInfo = Value
        End Set
    End Property

    Public Property EspAuthAlgorithm() As String
        Get
            Return Me.myEspAuthAlgorithm
        End Get
        Set(ByVal Value As String)
            Me.myEspAuthAlgorithm = Value
        End Set
    End Property

    Public Property EspAuthAlgorithmInfo() As CEspAuthAlgorithmInfo
        Get
            Return Me.myEspAuthAlgorithmInfo
        End Get
        Set(ByVal Value As CEspAuthAlgorithmInfo)
            Me.myEspAuthAlgorithmInfo = Value
        End Set
    End Property


    Public Property AhAuthAlgorithm() As String
        Get
            Return Me.myAhAuthAlgorithm
        End Get
        Set(ByVal Value As String)
            Me.myAhAuthAlgorithm = Value
        End Set
    End Property

    Public Property AhAuthAlgorithmInfo() As CAhAuthAlgorithmInfo
        Get
            Return Me.myAhAuthAlgorithmInfo
        End Get
        Set(ByVal Value As CAhAuthAlgorithmInfo)
            Me.myAhAuthAlgorithmInfo = Value
        End Set
    End Property

    Public Property TunnelEndPoint() As String
        Get
            Return Me.myTunnelEndPoint
        End Get
        Set(ByVal Value As String)
            Me.myTunnelEndPoint = Value
        End Set
    End Property

    Public Property ScrapTime() As String
        Get
            Return Me.myScrapTime
        End Get
        Set(ByVal Value As String)
            Me.myScrapTime = Value
        End Set
    End Property

    Public Property PerfectForwardSecrecy() As String
        Get
            Return Me.myPerfectForwardSecrecy
        End Get
        Set(ByVal Value As String)
            Me.myPerfectForwardSecrecy = Value
        End Set
    End Property

    ''' <summary>
    ''' Saved as DiffieHellmanIke1, so renaming the property does not change the XML element name.
    ''' </summary>
    <XmlElement(ElementName:="DiffieHellmanIke1")> _
    Public Property DiffieHellman1() As String
        Get
            Return Me.myDiffieHellman1
        End Get
        Set(ByVal Value As String)
            Me.myDiffieHellman1 = Value
        End Set
    End Property

    ''' <summary>
    ''' Saved as DiffieHellmanIke2. Unlike DiffieHellman1, this is an object and is copied through
    ''' its own Copy.
    ''' </summary>
    <XmlElement(ElementName:="DiffieHellmanIke2")> _
    Public Property DiffieHellman2() As CDiffieHellman
        Get
            Return Me.myDiffieHellman2
        End Get
        Set(ByVal Value As CDiffieHellman)
            Me.myDiffieHellman2 = Value
        End Set
    End Property

    Public Property IpsecManual() As CIpsecManual
        Get
            Return Me.myIpsecManual
        End Get
        Set(ByVal Value As CIpsecManual)
            Me.myIpsecManual = Value
        End Set
    End Property

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' Every field starts non-Nothing because Copy and Equals use them without checks.
    ''' </summary>
    Public Sub New()
        ' 初期化
        Me.myIndex = ""
        ' Entry starts as "False", not Off, because IsEntry converts it with CType to Boolean, and
        ' Off cannot be converted.
        Me.myEntry = "False"
        Me.mySecurityProtocol = "Off"
        Me.myEspEncryptionAlgorithm = "Off"
        Me.myEspAuthAlgorithm = "Off"
        Me.myAhAuthAlgorithm = "Off"
        Me.myName = ""
        Me.myCapsuleMode = CapsuleMode_Tunnel
        Me.myKeyExchange = KeyExchange_Ikev1
        Me.myKeyExchangeAuth = "Psk"
        Me.myKeyExchangeAuthPeer = "Psk"
        Me.myEsn = "Off"
        Me.myReplayDetection = "Off"
        Me.myEspEncryptionAlgorithmInfo = New CEspEncryptionAlgorithmInfo
        Me.myEspAuthAlgorithmInfo = New CEspAuthAlgorithmInfo
        Me.myAhAuthAlgorithmInfo = New CAhAuthAlgorithmInfo
        Me.myTunnelEndPoint = ""
        Me.myScrapTime = "3600"
        Me.myPerfectForwardSecrecy = "Off"
        ' The literal Group1 is the default. No constant in this class lists the other accepted
        ' values.
        Me.myDiffieHellman1 = "Group1"
        Me.myDiffieHellman2 = New CDiffieHellman
        Me.myIpsecManual = New CIpsecManual
    End Sub

#End Region

#Region "Copyメソッド"
    ''' <summary>
    ''' All 22 fields are copied, and the nested objects go through their own Copy. A field added to
    ''' the class must be added here, in New and in Equals.
    ''' </summary>
    Public Function Copy() As CIpsecSaInfo
        Dim destination As New CIpsecSaInfo
        With destination
            .Index = Me.Index
            .Entry = Me.Entry
            .SecurityProtocol = Me.SecurityProtocol
            .EspEncryptionAlgorithm = Me.EspEncryptionAlgorithm
            .EspAuthAlgorithm = Me.EspAuthAlgorithm
            .AhAuthAlgorithm = Me.AhAuthAlgorithm
            .Name = Me.Name
            .CapsuleMode = Me.CapsuleMode
            .KeyExchange = Me.KeyExchange
            .KeyExchangeAuth = Me.KeyExchangeAuth
            .KeyExchangeAuthPeer = Me.KeyExchangeAuthPeer
            .Esn = Me.Esn
            .ReplayDetection = Me.ReplayDetection
            .EspEncryptionAlgorithmInfo = Me.EspEncryptionAlgorithmInfo.Copy()
            .EspAuthAlgorithmInfo = Me.EspAuthAlgorithmInfo.Copy()
            .AhAuthAlgorithmInfo = Me.AhAuthAlgorithmInfo.Copy()
            .TunnelEndPoint = Me.TunnelEndPoint
            .ScrapTime = Me.ScrapTime
            .PerfectForwardSecrecy = Me.PerfectForwardSecrecy
            .DiffieHellman1 = Me.DiffieHellman1
            .DiffieHellman2 = Me.DiffieHellman2.Copy
            .IpsecManual = Me.IpsecManual.Copy
        End With
        Return destination
    End Function
#End Region

#Region "Equalsメソッド"
    ''' <summary>
    ''' Compares the same 22 fields, with ordinal, case-sensitive string comparison, returning at
    ''' the first difference. objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CIpsecSaInfo) As Boolean
        With objInfo
            If Me.Index.Equals(.Index) = False Then Return False
            If Me.Entry.Equals(.Entry) = False Then Return False
            If Me.SecurityProtocol.Equals(.SecurityProtocol) = False Then Return False
            If Me.EspEncryptionAlgorithm.Equals(.EspEncryptionAlgorithm) = False Then Return False
            If Me.EspAuthAlgorithm.Equals(.EspAuthAlgorithm) = False Then Return False
            If Me.AhAuthAlgorithm.Equals(.AhAuthAlgorithm) = False Then Return False
            If Me.Name.Equals(.Name) = False Then Return False
            If Me.CapsuleMode.Equals(.CapsuleMode) = False Then Return False
            If Me.KeyExchange.Equals(.KeyExchange) = False Then Return False
            If Me.KeyExchangeAuth.Equals(.KeyExchangeAuth) = False Then Return False
            If Me.KeyExchangeAuthPeer.Equals(.KeyExchangeAuthPeer) = False Then Return False
            If Me.Esn.Equals(.Esn) = False Then Return False
            If Me.ReplayDetection.Equals(.ReplayDetection) = False Then Return False
            If Me.EspEncryptionAlgorithmInfo.Equals(.EspEncryptionAlgorithmInfo) = False Then Return False
            If Me.EspAuthAlgorithmInfo.Equals(.EspAuthAlgorithmInfo) = False Then Return False
            If Me.AhAuthAlgorithmInfo.Equals(.AhAuthAlgorithmInfo) = False Then Return False
            If Me.TunnelEndPoint.Equals(.TunnelEndPoint) = False Then Return False
            If Me.ScrapTime.Equals(.ScrapTime) = False Then Return False
            If Me.PerfectForwardSecrecy.Equals(.PerfectForwardSecrecy) = False Then Return False
            If Me.DiffieHellman1.Equals(.DiffieHellman1) = False Then Return False
            If Me.DiffieHellman2.Equals(.DiffieHellman2) = False Then Return False
            If Me.IpsecManual.Equals(.IpsecManual) = False Then Return False
        End With
        Return True
    End Function
#End Region

#Region "プロパティ"

    ''' <summary>
    ''' Entry here holds True or False, not On or Off. CType applies Visual Basic string-to-Boolean
    ''' conversion: True and False in any letter case and numeric strings convert, while On or Off
    ''' throws InvalidCastException.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEntry() As Boolean
        Get
            Return CType(Me.myEntry, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            ' Converting a Boolean to String writes True or False, so the stored text stays
            ' readable by the getter.
            Me.myEntry = CType(Value, String)
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsEsn() As Boolean
        Get
            ' Reading replaces an empty or Nothing Esn with Off, so a read can change the object.
            ' Only On returns True.
            If String.IsNullOrEmpty(Me.myEsn) Then Me.myEsn = "Off"
            If Me.myEsn = COMMON_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                Me.myEsn = COMMON_ON
            Else
                Me.myEsn = "Off"
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsReplayDetection() As Boolean
        Get
            ' Same rule as IsEsn: empty becomes Off on read, and only On reads as True.
            If String.IsNullOrEmpty(Me.myReplayDetection) Then Me.myReplayDetection = "Off"
            If Me.myReplayDetection = COMMON_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                Me.myReplayDetection = COMMON_ON
            Else
                Me.myReplayDetection = "Off"
            End If
        End Set
    End Property

    <XmlIgnore()> _
    Public Property IsPerfectForwardSecrecy() As Boolean
        Get
            ' Same rule as IsEsn. These three flags use On/Off, while IsEntry uses True/False.
            If String.IsNullOrEmpty(Me.myPerfectForwardSecrecy) Then Me.myPerfectForwardSecrecy = "Off"
            If Me.myPerfectForwardSecrecy = COMMON_ON Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                Me.myPerfectForwardSecrecy = COMMON_ON
            Else
                Me.myPerfectForwardSecrecy = "Off"
            End If
        End Set
    End Property

#End Region


End Class

End Namespace
