Option Strict On
Option Explicit On
Imports System
Imports System.Collections.Generic

Namespace AdminSetting.Network.Parameter

    ''' <summary>IPSec SA set information</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CIpsecSaInfo

        ''' <summary>index</summary>
        Private myIndex As String
        ''' <summary>entry</summary>
        Private myEntry As String
        ''' <summary>Name</summary>
        Private myName As String
        ''' <summary>Capsule Mode</summary>
        Private myCapsuleMode As String
        ''' <summary>Security Protocol</summary>
        Private mySecurityProtocol As String
        ''' <summary>KeyExchange</summary>
        Private myKeyExchange As String
        ''' <summary>Key Exchange authentication</summary>
        Private myKeyExchangeAuth As String
        ''' <summary>Key Exchange authentication Peer</summary>
        Private myKeyExchangeAuthPeer As String
        ''' <summary>ESN</summary>
        Private myEsn As String
        ''' <summary>Replay Detection</summary>
        Private myReplayDetection As String
        ''' <summary>ESP Encryption Algorithm</summary>
        Private myEspEncryptionAlgorithm As String
        ''' <summary>ESP Encryption Algorithm information</summary>
        Private myEspEncryptionAlgorithmInfo As CEspEncryptionAlgorithmInfo
        ''' <summary>ESP Authentication Algorithm</summary>
        Private myEspAuthAlgorithm As String
        ''' <summary>ESP Authentication algorithm information</summary>
        Private myEspAuthAlgorithmInfo As CEspAuthAlgorithmInfo
        ''' <summary>AH Authentication Algorithm</summary>
        Private myAhAuthAlgorithm As String
        ''' <summary>AH Authentication algorithm information</summary>
        Private myAhAuthAlgorithmInfo As CAhAuthAlgorithmInfo
        ''' <summary>Tunnel end point</summary>
        Private myTunnelEndPoint As String
        ''' <summary>Scrap time</summary>
        Private myScrapTime As String
        ''' <summary>Perfect Forward Secrecy (PFS)</summary>
        Private myPerfectForwardSecrecy As String
        ''' <summary>DiffieHellman 1</summary>
        Private myDiffieHellman1 As String
        ''' <summary>DiffieHellman 2</summary>
        Private myDiffieHellman2 As CDiffieHellman
        ''' <summary>Manual settings</summary>
        Private myIpsecManual As CIpsecManual

        ''' <summary>Enabled</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Disable</summary>
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>Capsule Mode Tunnel</summary>
        Public Const CapsuleMode_Tunnel As String = "Tunnel"
        ''' <summary>Capsule Mode Transport</summary>
        Public Const CapsuleMode_TransPort As String = "TransPort"
        ''' <summary>Key Exchange IKEV1</summary>
        Public Const KeyExchange_Ikev1 As String = "Ikev1"
        ''' <summary>Key Exchange IKEV2</summary>
        Public Const KeyExchange_Ikev2 As String = "Ikev2"
        ''' <summary>Key Exchange Manual</summary>
        Public Const KeyExchange_Manual As String = "Manual"
        ''' <summary>Key Exchange Authentication Psk</summary>
        Public Const KeyExchangeAuth_Psk As String = "Psk"
        ''' <summary>Key Exchange Authentication Cert</summary>
        Public Const KeyExchangeAuth_Cert As String = "Cert"
        ''' <summary>Key Exchange Authentication Peer Psk</summary>
        Public Const KeyExchangeAuthPeer_Psk As String = "Psk"
        ''' <summary>Key Exchange Authentication Peer Certificate</summary>
        Public Const KeyExchangeAuthPeer_Cert As String = "Cert"
        ''' <summary>Key Exchange Authentication Peer Both (PSK / Certificate)</summary>
        Public Const KeyExchangeAuthPeer_Both As String = "Both"
        ''' <summary>Security Protocol OFF</summary>
        Public Const SecurityProtocol_Off As String = "Off"
        ''' <summary>Security Protocol AH</summary>
        Public Const SecurityProtocol_Ah As String = "Ah"
        ''' <summary>Security Protocol ESP</summary>
        Public Const SecurityProtocol_Esp As String = "Esp"
        ''' <summary>Security Protocol ESP + AH</summary>
        Public Const SecurityProtocol_EspAh As String = "Esp_Ah"
        ''' <summary>ESP encryption algorithm OFF</summary>
        Public Const EspEncryptionAlgorithm_Off As String = "Off"
        ''' <summary>ESP Encryption Algorithm DESCBC</summary>
        Public Const EspEncryptionAlgorithm_DesCbc As String = "Des_Cbc"
        ''' <summary>ESP encryption algorithm 3DESCBC</summary>
        Public Const EspEncryptionAlgorithm_3DesCbc As String = "3Des_Cbc"
        ''' <summary>ESP encryption algorithm AESCBC</summary>
        Public Const EspEncryptionAlgorithm_AesCbc As String = "Aes_Cbc"
        ''' <summary>ESP encryption algorithm AESCTR</summary>
        Public Const EspEncryptionAlgorithm_AesCtr As String = "Aes_Ctr"
        ''' <summary>ESP encryption algorithm ESPNULL</summary>
        Public Const EspEncryptionAlgorithm_EspNull As String = "Esp_Null"
        ''' <summary>ESP Authentication Algorithm OFF</summary>
        Public Const EspAuthAlgorithm_Off As String = "Off"
        ''' <summary>ESP Authentication Algorithm MD5</summary>
        Public Const EspAuthAlgorithm_Md5 As String = "Md5"
        ''' <summary>ESP Authentication Algorithm SHA1</summary>
        Public Const EspAuthAlgorithm_Sha1 As String = "Sha1"
        ''' <summary>AH Authentication Algorithm OFF</summary>
        Public Const AhAuthAlgorithm_Off As String = "Off"
        ''' <summary>AH Authentication Algorithm MD5</summary>
        Public Const AhAuthAlgorithm_Md5 As String = "Md5"
        ''' <summary>AH Authentication Algorithm SHA1</summary>
        Public Const AhAuthAlgorithm_Sha1 As String = "Sha1"
        ''' <summary>AH Authentication Algorithm SHA2</summary>
        Public Const AhAuthAlgorithm_Sha2 As String = "Sha2"


        ''' <summary>index</summary>
        ''' <value>values for myIndex</value>
        ''' <returns>Value of myIndex</returns>
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property
        ''' <summary>entry</summary>
        ''' <value>values for myEntry</value>
        ''' <returns>Value of myEntry</returns>
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal value As String)
                Me.myEntry = value
            End Set
        End Property
        ''' <summary>Name</summary>
        ''' <value>values for myName</value>
        ''' <returns>Value of myName</returns>
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal value As String)
                Me.myName = value
            End Set
        End Property
        ''' <summary>Capsule Mode</summary>
        ''' <value>values for myCapsuleMode</value>
        ''' <returns>Value of myCapsuleMode</returns>
        Public Property CapsuleMode() As String
            Get
                Return Me.myCapsuleMode
            End Get
            Set(ByVal value As String)
                Me.myCapsuleMode = value
            End Set
        End Property
        ''' <summary>Security Protocol</summary>
        ''' <value>values for mySecurityProtocol</value>
        ''' <returns>Value of mySecurityProtocol</returns>
        Public Property SecurityProtocol() As String
            Get
                Return Me.mySecurityProtocol
            End Get
            Set(ByVal value As String)
                Me.mySecurityProtocol = value
            End Set
        End Property
        ''' <summary>KeyExchange</summary>
        ''' <value>values for myKeyExchange</value>
        ''' <returns>Value of myKeyExchange</returns>
        Public Property KeyExchange() As String
            Get
                Return Me.myKeyExchange
            End Get
            Set(ByVal value As String)
                Me.myKeyExchange = value
            End Set
        End Property
        ''' <summary>Key Exchange authentication</summary>
        ''' <value>values for myKeyExchangeAuth</value>
        ''' <returns>Value of myKeyExchangeAuth</returns>
        Public Property KeyExchangeAuth() As String
            Get
                Return Me.myKeyExchangeAuth
            End Get
            Set(ByVal value As String)
                Me.myKeyExchangeAuth = value
            End Set
        End Property
        ''' <summary>Key Exchange authentication Peer</summary>
        ''' <value>values for myKeyExchangeAuthPeer</value>
        ''' <returns>Value of myKeyExchangeAuthPeer</returns>
        Public Property KeyExchangeAuthPeer() As String
            Get
                Return Me.myKeyExchangeAuthPeer
            End Get
            Set(ByVal value As String)
                Me.myKeyExchangeAuthPeer = value
            End Set
        End Property
        ''' <summary>ESN</summary>
        ''' <value>values for myEsn</value>
        ''' <returns>Value of myEsn</returns>
        Public Property Esn() As String
            Get
                Return Me.myEsn
            End Get
            Set(ByVal value As String)
                Me.myEsn = value
            End Set
        End Property
        ''' <summary>Replay Detection</summary>
        ''' <value>values for myReplayDetection</value>
        ''' <returns>Value of myReplayDetection</returns>
        Public Property ReplayDetection() As String
            Get
                Return Me.myReplayDetection
            End Get
            Set(ByVal value As String)
                Me.myReplayDetection = value
            End Set
        End Property
        ''' <summary>ESP Encryption Algorithm</summary>
        ''' <value>values for myEspEncryptionAlgorithm</value>
        ''' <returns>Value of myEspEncryptionAlgorithm</returns>
        Public Property EspEncryptionAlgorithm() As String
            Get
                Return Me.myEspEncryptionAlgorithm
            End Get
            Set(ByVal value As String)
                Me.myEspEncryptionAlgorithm = value
            End Set
        End Property
        ''' <summary>ESP Encryption Algorithm information</summary>
        ''' <value>values for myEspEncryptionAlgorithmInfo</value>
        ''' <returns>Value of myEspEncryptionAlgorithmInfo</returns>
        Public Property EspEncryptionAlgorithmInfo() As CEspEncryptionAlgorithmInfo
            Get
                Return Me.myEspEncryptionAlgorithmInfo
            End Get
            Set(ByVal value As CEspEncryptionAlgorithmInfo)
                Me.myEspEncryptionAlgorithmInfo = value
            End Set
        End Property
        ''' <summary>ESP Authentication Algorithm</summary>
        ''' <value>values for myEspAuthAlgorithm</value>
        ''' <returns>Value of myEspAuthAlgorithm</returns>
        Public Property EspAuthAlgorithm() As String
            Get
                Return Me.myEspAuthAlgorithm
            End Get
            Set(ByVal value As String)
                Me.myEspAuthAlgorithm = value
            End Set
        End Property
        ''' <summary>ESP Authentication algorithm information</summary>
        ''' <value>values for myEspAuthAlgorithmInfo</value>
        ''' <returns>Value of myEspAuthAlgorithmInfo</returns>
        Public Property EspAuthAlgorithmInfo() As CEspAuthAlgorithmInfo
            Get
                Return Me.myEspAuthAlgorithmInfo
            End Get
            Set(ByVal value As CEspAuthAlgorithmInfo)
                Me.myEspAuthAlgorithmInfo = value
            End Set
        End Property
        ''' <summary>AH Authentication Algorithm</summary>
        ''' <value>values for myAhAuthAlgorithm</value>
        ''' <returns>Value of myAhAuthAlgorithm</returns>
        Public Property AhAuthAlgorithm() As String
            Get
                Return Me.myAhAuthAlgorithm
            End Get
            Set(ByVal value As String)
                Me.myAhAuthAlgorithm = value
            End Set
        End Property
        ''' <summary>AH Authentication algorithm information</summary>
        ''' <value>values for myAhAuthAlgorithmInfo</value>
        ''' <returns>Value of myAhAuthAlgorithmInfo</returns>
        Public Property AhAuthAlgorithmInfo() As CAhAuthAlgorithmInfo
            Get
                Return Me.myAhAuthAlgorithmInfo
            End Get
            Set(ByVal value As CAhAuthAlgorithmInfo)
                Me.myAhAuthAlgorithmInfo = value
            End Set
        End Property
        ''' <summary>Tunnel end point</summary>
        ''' <value>values for myTunnelEndPoint</value>
        ''' <returns>Value of myTunnelEndPoint</returns>
        Public Property TunnelEndPoint() As String
            Get
                Return Me.myTunnelEndPoint
            End Get
            Set(ByVal value As String)
                Me.myTunnelEndPoint = value
            End Set
        End Property
        ''' <summary>Scrap time</summary>
        ''' <value>values for myScrapTime</value>
        ''' <returns>Value of myScrapTime</returns>
        Public Property ScrapTime() As String
            Get
                Return Me.myScrapTime
            End Get
            Set(ByVal value As String)
                Me.myScrapTime = value
            End Set
        End Property
        ''' <summary>Perfect Forward Secrecy (PFS)</summary>
        ''' <value>values for myPerfectForwardSecrecy</value>
        ''' <returns>Value of myPerfectForwardSecrecy</returns>
        Public Property PerfectForwardSecrecy() As String
            Get
                Return Me.myPerfectForwardSecrecy
            End Get
            Set(ByVal value As String)
                Me.myPerfectForwardSecrecy = value
            End Set
        End Property
        ''' <summary>DiffieHellman 1</summary>
        ''' <value>values for myDiffieHellman1</value>
        ''' <returns>Value of myDiffieHellman1</returns>
        <System.Xml.Serialization.XmlElement(ElementName:="DiffieHellmanIke1")> _
        Public Property DiffieHellman1() As String
            Get
                ' The XML element is named DiffieHellmanIke1, not after the property. Renaming the
                ' property leaves stored XML readable. Changing ElementName would leave this field
                ' at its default when older XML is loaded.
                Return Me.myDiffieHellman1
            End Get
            Set(ByVal value As String)
                Me.myDiffieHellman1 = value
            End Set
        End Property
        ''' <summary>DiffieHellman 2</summary>
        ''' <value>values for myDiffieHellman2</value>
        ''' <returns>Value of myDiffieHellman2</returns>
        <System.Xml.Serialization.XmlElement(ElementName:="DiffieHellmanIke2")> _
        Public Property DiffieHellman2() As CDiffieHellman
            Get
                ' As with DiffieHellman1, the XML element name is DiffieHellmanIke2 and is
                ' independent of the property name.
                Return Me.myDiffieHellman2
            End Get
            Set(ByVal value As CDiffieHellman)
                Me.myDiffieHellman2 = value
            End Set
        End Property

        ''' <summary>Manual settings</summary>
        ''' <value>values for myIpsecManual</value>
        ''' <returns>Value of myIpsecManual</returns>
        Public Property IpsecManual() As CIpsecManual
            Get
                Return Me.myIpsecManual
            End Get
            Set(ByVal value As CIpsecManual)
                Me.myIpsecManual = value
            End Set
        End Property

        ''' <summary>constructor</summary>
        Public Sub New()
            ' Every default is one of the constant texts above. Those texts are what is written to
            ' and read from XML, so changing a constant's text changes the stored format. Several
            ' constants share a text, for example "Off" and "Psk".
            myIndex = ""
            ' Entry is kept as text, not Boolean. "False" is the same form CStr(False) produces,
            ' so IsEntry can read it back with CBool.
            myEntry = "False"
            mySecurityProtocol = SecurityProtocol_Off
            myEspEncryptionAlgorithm = EspEncryptionAlgorithm_Off
            myEspAuthAlgorithm = EspAuthAlgorithm_Off
            myAhAuthAlgorithm = AhAuthAlgorithm_Off
            myName = ""
            myCapsuleMode = CapsuleMode_Tunnel
            myKeyExchange = KeyExchange_Ikev1
            myKeyExchangeAuth = KeyExchangeAuth_Psk
            myKeyExchangeAuthPeer = KeyExchangeAuthPeer_Psk
            myEsn = COMMON_OFF
            myReplayDetection = COMMON_OFF
            myEspEncryptionAlgorithmInfo = New CEspEncryptionAlgorithmInfo()
            myEspAuthAlgorithmInfo = New CEspAuthAlgorithmInfo()
            myAhAuthAlgorithmInfo = New CAhAuthAlgorithmInfo()
            myTunnelEndPoint = ""
            myScrapTime = "3600"
            myPerfectForwardSecrecy = COMMON_OFF
            ' DiffieHellman1 has no constant set. "Group1" is only its starting text.
            myDiffieHellman1 = "Group1"
            myDiffieHellman2 = New CDiffieHellman()
            myIpsecManual = New CIpsecManual()
        End Sub

        ''' <summary>Copy</summary>
        ''' <returns>Copied objects</returns>
        Public Function Copy() As CIpsecSaInfo
            ' Strings are assigned directly, which is harmless because .NET strings are immutable.
            ' Every nested settings object goes through its own Copy, so none of them may be
            ' Nothing here.
            Dim objNewInstance As New CIpsecSaInfo()
            With objNewInstance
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
                .DiffieHellman2 = Me.DiffieHellman2.Copy()
                .IpsecManual = Me.IpsecManual.Copy()
            End With
            Return objNewInstance
        End Function

        ''' <summary>Compare Check</summary>
        ''' <param name="objInfo">CIpsecSaInfo object</param>
        ''' <returns>Compare results</returns>
        Public Function Equals(ByVal objInfo As CIpsecSaInfo) As Boolean
            ' objInfo and every string and nested field of this instance must be non-Nothing.
            ' Fields are compared as stored text. Values that the Is properties read the same way,
            ' such as "" and "Off" for Esn, still compare unequal unless a getter has already
            ' normalised them. Index is included, so identical settings at a different index are
            ' unequal.
            With objInfo
                ' If different, false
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

        ''' <summary>Entry check</summary>
        ''' <returns>True if you enter it. If False is not entered.</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, as well as numeric text. Other text
                ' throws InvalidCastException. XmlIgnore keeps this Boolean view out of the XML,
                ' because Entry is already stored there.
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", the same form the constructor uses.
                Me.myEntry = CStr(value)
            End Set
        End Property

        ''' <summary>ESN check</summary>
        ''' <returns>True if ESN is valid. False if ESN is invalid.</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEsn() As Boolean
            Get
                ' This getter rewrites an empty or Nothing ESN to "Off". Reading IsEsn can
                ' therefore change what Equals and serialization see afterwards.
                If String.IsNullOrEmpty(Me.myEsn) Then
                    myEsn = COMMON_OFF
                End If

                ' Only the exact text "On" counts as enabled. "on" or "True" read as False.
                Return If((Me.myEsn = COMMON_ON), True, False)
            End Get
            Set(ByVal value As Boolean)
                Me.myEsn = If(value, COMMON_ON, COMMON_OFF)
            End Set
        End Property

        ''' <summary>Check Replay Detection</summary>
        ''' <returns>True if Replay Detection is valid. False if  Replay Detection is invalid.</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsReplayDetection() As Boolean
            Get
                ' This uses the same normalisation as IsEsn: reading the property stores "Off" in
                ' place of empty text.
                If String.IsNullOrEmpty(Me.myReplayDetection) Then
                    myReplayDetection = COMMON_OFF
                End If

                Return If((Me.myReplayDetection = COMMON_ON), True, False)
            End Get
            Set(ByVal value As Boolean)
                Me.myReplayDetection = If(value, COMMON_ON, COMMON_OFF)
            End Set
        End Property

        ''' <summary>Check Perfect Forward Secrecy</summary>
        ''' <returns>True if Perfect Forward Secrecy is valid. False if Perfect Forward Secrecy is invalid.</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPerfectForwardSecrecy() As Boolean
            Get
                ' Reading this property also replaces empty text with "Off" before the comparison.
                If String.IsNullOrEmpty(Me.myPerfectForwardSecrecy) Then
                    myPerfectForwardSecrecy = COMMON_OFF
                End If

                Return If((Me.myPerfectForwardSecrecy = COMMON_ON), True, False)
            End Get
            Set(ByVal value As Boolean)
                Me.myPerfectForwardSecrecy = If(value, COMMON_ON, COMMON_OFF)
            End Set
        End Property
    End Class

End Namespace
