' Holds the outgoing-mail settings record, serialized as MailSend. Server, addresses, ports,
' timeout and flags are text, and verification, MDN, authentication, server limit and binary
' division are nested objects. The constructor fills every member. Copy creates a fresh instance
' and copies each member, with the nested objects going through their own Copy. Equals checks the
' same members in order until one differs. Boolean views over the text flags sit at the end, and
' EnableEncryption is a derived view over EncryptionSetting that can only switch encryption off.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' MailSend情報
    ''' </summary>
    <XmlType("MailSend")> _
    Public Class CMailSend
#Region "定数定義"
        ''' <summary>
        ''' EncryptionSetting stores one of these three texts. EnableEncryption treats only
        ''' ENCRYPTIONTYPE_OFF as unencrypted, so both other values read as encryption on.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl" ' 暗号化方式値：UserSslTsl
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls" ' 暗号化方式値：StartTls
        Public Const ENCRYPTIONTYPE_OFF As String = "Off" ' 暗号化方式値：Off

        ''' <summary>
        ''' These are ten timeout texts from 30 to 300 seconds in steps of 30. The constructor picks
        ''' "60", and TimeOut accepts any string, so nothing in this class keeps the value inside
        ''' the list.
        ''' </summary>
        Public Const SendMode_30sec As String = "30" ' [XMLValue]30sec
        Public Const SendMode_60sec As String = "60" ' [XMLValue]60sec
        Public Const SendMode_90sec As String = "90" ' [XMLValue]90sec
        Public Const SendMode_120sec As String = "120" ' [XMLValue]120sec
        Public Const SendMode_150sec As String = "150" ' [XMLValue]150sec
        Public Const SendMode_180sec As String = "180" ' [XMLValue]180sec
        Public Const SendMode_210sec As String = "210" ' [XMLValue]210sec
        Public Const SendMode_240sec As String = "240" ' [XMLValue]240sec
        Public Const SendMode_270sec As String = "270" ' [XMLValue]270sec
        Public Const SendMode_300sec As String = "300" ' [XMLValue]300sec
#End Region

#Region "メンバー変数定義"
        ''' <summary>
        ''' Enable, ScanSending, StatusNotify and TotalCounterNotify are "True"/"False" text read
        ''' through CBool by the Is… getters. Text those getters cannot parse raises
        ''' InvalidCastException.
        ''' </summary>
        Private myEnable As String
        Private myScanSending As String
        Private myServerAddress As String
        Private myPortNo As String
        Private myFrom As String
        Private myReplyTo As String
        Private myVerificationStrength As CVerificationStrength
        Private myEncryptionSetting As String
        Private mySslTslPortNo As String
        Private myStatusNotify As String
        Private myTotalCounterNotify As String
        Private myMdn As CMdn
        Private myAuthentication As CMailSendAuthentication
        Private myTimeOut As String
        Private myServerLimit As CServerLimit
        Private myBinaryDivision As CBinaryDivision
#End Region

#Region "To use for XML - Accessors"
        ''' <summary>Enable</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>Scan Sending</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property
        ''' <summary>Server address</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        ''' <summary>Port No.</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ''' <summary>From</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property
        ''' <summary>Reply To</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
            End Set
        End Property
        ''' <summary>VerificationStrength</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        ''' <summary>
        ''' This is stored and compared as raw text. EnableEncryption is the only code in this class
        ''' that interprets it.
        ''' </summary>
        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                myEncryptionSetting = Value
            End Set
        End Property
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property
        ''' <summary>Status Notify</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal Value As String)
                myStatusNotify = Value
            End Set
        End Property
        ''' <summary>Total Counter Notify</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property
        ''' <summary>Mdn</summary>
        ''' <value>.</value>
        Public Property Mdn() As CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As CMdn)
                myMdn = Value
            End Set
        End Property
        ''' <summary>Authentication</summary>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As CMailSendAuthentication
            Get
                ' The XmlElement attribute fixes the element name as "Authentication", so renaming
                ' this property would not change the XML it reads and writes.
                Return myAuthentication
            End Get
            Set(ByVal Value As CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property
        ''' <summary>TimeOut</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        Public Property ServerLimit() As CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal Value As CServerLimit)
                myServerLimit = Value
            End Set
        End Property
        ''' <summary>Property specifies BinaryDivision</summary>
        Public Property BinaryDivision() As CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property

#End Region

#Region "Function - Copy"
        ''' <summary>
        ''' Every flag starts as "False" and encryption starts as Off, so a new object reads
        ''' EnableEncryption False. All five nested objects are created because Copy and Equals
        ''' dereference them unchecked.
        ''' </summary>
        Public Sub New()
            Me.myEnable = "False"
            Me.myScanSending = CStr(False)
            Me.myServerAddress = ""
            Me.myPortNo = ""
            Me.myFrom = ""
            Me.myReplyTo = ""
            Me.myVerificationStrength = New CVerificationStrength
            Me.myEncryptionSetting = ENCRYPTIONTYPE_OFF
            Me.mySslTslPortNo = ""
            Me.myStatusNotify = CStr(False)
            Me.myTotalCounterNotify = CStr(False)
            Me.myMdn = New CMdn
            Me.myAuthentication = New CMailSendAuthentication
            ' The send timeout defaults to "60", against "30" for mail receive.
            Me.myTimeOut = SendMode_60sec
            Me.myServerLimit = New CServerLimit
            Me.myBinaryDivision = New CBinaryDivision
        End Sub
        ''' <summary>Copy</summary>
        ''' <returns>.</returns>
        ''' <remarks>Device.AdminSetting.Network.CMailSend</remarks>
        Public Function Copy() As CMailSend
            ' Each stored member is copied through its public property. EnableEncryption needs no
            ' separate copy because it is computed from EncryptionSetting.
            Dim [myClass] As New CMailSend
            With [myClass]
                .Enable = Me.Enable
                .ScanSending = Me.ScanSending
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .From = Me.From
                .ReplyTo = Me.ReplyTo
                .VerificationStrength = Me.VerificationStrength.Copy
                .EncryptionSetting = Me.EncryptionSetting
                .SslTslPortNo = Me.SslTslPortNo
                .StatusNotify = Me.StatusNotify
                .TotalCounterNotify = Me.TotalCounterNotify
                .Mdn = Me.Mdn.Copy
                .Authentication = Me.Authentication.Copy
                .TimeOut = Me.TimeOut
                .ServerLimit = Me.ServerLimit.Copy
                .BinaryDivision = Me.BinaryDivision.Copy
            End With
            Return [myClass]
        End Function
        ''' <summary>compares object.</summary>
        ''' <returns>.</returns>
        ''' <remarks>Device.AdminSetting.Network.CMailSend</remarks>
        Public Function Equals(ByVal objInfo As CMailSend) As Boolean
            ' String members use ordinal, case-sensitive String.Equals, so "StartTls" and
            ' "starttls" count as different, while nested members use their own Equals. A Nothing
            ' objInfo, or a Nothing member on Me, throws NullReferenceException, but a Nothing
            ' string on objInfo only yields False. This method is not an override of
            ' Object.Equals.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.ScanSending.Equals(.ScanSending) = False Then Return False
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.From.Equals(.From) = False Then Return False
                If Me.ReplyTo.Equals(.ReplyTo) = False Then Return False
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If Me.EncryptionSetting.Equals(.EncryptionSetting) = False Then Return False
                If Me.SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
                If Me.StatusNotify.Equals(.StatusNotify) = False Then Return False
                If Me.TotalCounterNotify.Equals(.TotalCounterNotify) = False Then Return False
                If Me.Mdn.Equals(.Mdn) = False Then Return False
                If Me.Authentication.Equals(.Authentication) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.ServerLimit.Equals(.ServerLimit) = False Then Return False
                If Me.BinaryDivision.Equals(.BinaryDivision) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Property - Other"
        ''' <summary>
        ''' The setter stores Boolean text, "True" or "False", which CBool reads back. After
        ''' IsEnable = False, a new object's "False" is unchanged, so Equals against another new
        ''' object still returns True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                Return CBool(Me.myScanSending)
            End Get
            Set(ByVal Value As Boolean)
                Me.myScanSending = Value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                Return CBool(Me.myStatusNotify)
            End Get
            Set(ByVal Value As Boolean)
                Me.myStatusNotify = Value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CBool(Me.myTotalCounterNotify)
            End Get
            Set(ByVal Value As Boolean)
                Me.myTotalCounterNotify = Value
            End Set
        End Property
        ''' <summary>
        ''' メール送信 / EncryptionSetting プロパティ
        ''' </summary>
        ''' <value>True=暗号化あり / False="Off"</value>
        ''' <returns>Value = "Off" ならば False / "Off" 以外は True</returns>
        Public Property EnableEncryption() As Boolean
            Get
                ' This property has no XmlIgnore, so XmlSerializer treats this public read/write
                ' Boolean as a member and includes it in the XML next to EncryptionSetting.
                If Me.myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(value As Boolean)
                ' Only False has an effect, and it writes "Off". True leaves the field alone: from
                ' "Off", setting True keeps "Off" and the getter still returns False. To switch
                ' encryption on, assign EncryptionSetting one of the other two constants.
                If value = False Then
                    Me.myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
