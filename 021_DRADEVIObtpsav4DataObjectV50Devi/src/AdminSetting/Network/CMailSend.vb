' Holds mail-sending settings as a serializable data object. Flags and addresses are kept as text,
' and grouped settings are nested objects created in the field initializers. Copy and Equals visit
' the same sixteen members in the same order and duplicate or compare each nested object through
' its own method. Four Boolean Is… properties are excluded from XML and parse and write True/False
' flag text; EnableEncryption reads the encryption mode as a yes/no value.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network

    <XmlTypeAttribute(TypeName:="MailSend")> _
    Public Class CMailSend
        ''' <summary>Enable</summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' CType(False, String) gives "False"; the two notify flags below start the same way, and
        ''' each is read through its own Is… property.
        ''' </summary>
        Private myScanSending As String = CType(False, String)
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myFrom As String = ""
        Private myReplyTo As String = "" ' MFP制御部連携仕様変更 10/12/20 Add

        ''' <summary>
        ''' This and the other nested objects are created up front because Copy and Equals call
        ''' their methods without a null check; assigning Nothing to any of them makes those calls
        ''' throw.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength ' MFP制御部連携仕様変更 10/12/20 Add

        ''' <summary>
        ''' Holds one of the ENCRYPTIONTYPE constants; starting at Off makes EnableEncryption read
        ''' false.
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
        Private mySslTslPortNo As String = ""
        Private myStatusNotify As String = CType(False, String)
        Private myTotalCounterNotify As String = CType(False, String)

        Private myMdn As New CMdn ' MFP制御部連携仕様変更 10/12/20 Add

        Private myAuthentication As New CMailSendAuthentication ' MFP制御部連携仕様変更 10/12/20 Add

        ''' <summary>
        ''' Defaults to "60", the second of the SendMode values.
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec ' MFP制御部連携仕様変更 10/12/20 Add

        Private myServerLimit As New CServerLimit ' MFP制御部連携仕様変更 10/12/20 Add

        Private myBinaryDivision As New CBinaryDivision ' MFP制御部連携仕様変更 10/12/20 Add

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property ScanSending() As String
            Get
                Return myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property From() As String
            Get
                Return myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property
        Public Property ReplyTo() As String
            Get
                Return myReplyTo
            End Get
            Set(ByVal _value As String)
                myReplyTo = _value
            End Set
        End Property

        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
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

        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal Value As String)
                myStatusNotify = Value
            End Set
        End Property
        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property

        Public Property Mdn() As CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal Value As CMdn)
                myMdn = Value
            End Set
        End Property


        ''' <summary>
        ''' XmlElement fixes the element name as Authentication, independent of the property name.
        ''' </summary>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal Value As CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property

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

        Public Property BinaryDivision() As CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal Value As CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property

#Region "定数"

        ''' <summary>データの送受信を暗号化する(UserSslTsl)</summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl" ' MFP制御部連携仕様変更 10/12/20 Change
        ''' <summary>STARTTLSを使用する(StartTls)</summary>
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls" ' MFP制御部連携仕様変更 10/12/20 Change
        ''' <summary>暗号化を行わない(Off)</summary>
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"


        ''' <summary>通信タイムアウト時間</summary> ' MFP制御部連携仕様変更 10/12/20 Add
        Public Const SendMode_30sec As String = "30"
        ''' <summary>
        ''' TimeOut choices run from "30" to "300" in 30-second steps and are kept as text, just as
        ''' the field stores them.
        ''' </summary>
        Public Const SendMode_60sec As String = "60"
        Public Const SendMode_90sec As String = "90"
        Public Const SendMode_120sec As String = "120"
        Public Const SendMode_150sec As String = "150"
        Public Const SendMode_180sec As String = "180"
        Public Const SendMode_210sec As String = "210"
        Public Const SendMode_240sec As String = "240"
        Public Const SendMode_270sec As String = "270"
        Public Const SendMode_300sec As String = "300"

#End Region


        ''' <summary>
        ''' Assigns the text members directly, since strings are immutable, and duplicates the five
        ''' nested objects with their own Copy so the result holds its own nested instances.
        ''' </summary>
        Public Function Copy() As CMailSend

            Dim copyInstance As CMailSend = New CMailSend()
            With copyInstance
                .Enable = Enable
                .ScanSending = ScanSending
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .From = From
                .ReplyTo = ReplyTo ' MFP制御部連携仕様変更 10/12/20 Add

                .VerificationStrength = VerificationStrength.Copy() ' MFP制御部連携仕様変更 10/12/20 Add

                .EncryptionSetting = EncryptionSetting
                .SslTslPortNo = SslTslPortNo
                .StatusNotify = StatusNotify
                .TotalCounterNotify = TotalCounterNotify

                .Mdn = Mdn.Copy() ' MFP制御部連携仕様変更 10/12/20 Add

                .Authentication = Authentication.Copy() ' MFP制御部連携仕様変更 10/12/20 Add

                .TimeOut = TimeOut ' MFP制御部連携仕様変更 10/12/20 Add

                .ServerLimit = ServerLimit.Copy() ' MFP制御部連携仕様変更 10/12/20 Add

                .BinaryDivision = BinaryDivision.Copy() ' MFP制御部連携仕様変更 10/12/20 Add

            End With

            Return copyInstance

        End Function

        ''' <summary>
        ''' Overload taking a CMailSend that stops at the first member that differs. Text is
        ''' compared with ordinal, case-sensitive String.Equals, so "False" and "false" differ. A
        ''' Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailSend) As Boolean


            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If ScanSending.Equals(.ScanSending) = False Then Return False
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If From.Equals(.From) = False Then Return False
                If ReplyTo.Equals(.ReplyTo) = False Then Return False ' MFP制御部連携仕様変更 10/12/20 Add

                If VerificationStrength.Equals(.VerificationStrength) = False Then Return False ' MFP制御部連携仕様変更 10/12/20 Add

                If EncryptionSetting.Equals(.EncryptionSetting) = False Then Return False
                If SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
                If StatusNotify.Equals(.StatusNotify) = False Then Return False
                If TotalCounterNotify.Equals(.TotalCounterNotify) = False Then Return False

                ' Nested settings decide their own equality through their own Equals.
                If Mdn.Equals(.Mdn) = False Then Return False ' MFP制御部連携仕様変更 10/12/20 Add

                If Authentication.Equals(.Authentication) = False Then Return False ' MFP制御部連携仕様変更 10/12/20 Add

                If TimeOut.Equals(.TimeOut) = False Then Return False ' MFP制御部連携仕様変更 10/12/20 Add

                If ServerLimit.Equals(.ServerLimit) = False Then Return False ' MFP制御部連携仕様変更 10/12/20 Add

                If BinaryDivision.Equals(.BinaryDivision) = False Then Return False ' MFP制御部連携仕様変更 10/12/20 Add

            End With

            Return True

        End Function


        ''' <summary>
        ''' CType parses True/False text in any letter case, or a number, and throws
        ''' InvalidCastException on any other stored text. The setter writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                myEnable = CType(_value, String)
            End Set
        End Property
        <XmlIgnore()> Public Property IsScanSending() As Boolean
            Get
                Return CType(myScanSending, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                myScanSending = CType(_value, String)
            End Set
        End Property

        <XmlIgnore()> Public Property IsStatusNotify() As Boolean
            Get
                Return CType(myStatusNotify, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                myStatusNotify = CType(_value, String)
            End Set
        End Property
        <XmlIgnore()> Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CType(myTotalCounterNotify, Boolean)
            End Get
            Set(ByVal _value As Boolean)
                myTotalCounterNotify = CType(_value, String)
            End Set
        End Property
        ''' <summary>
        ''' Not marked XmlIgnore, so as a public read/write property it is also written by
        ''' XmlSerializer as its own element.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                ' Any value other than Off reads true; for example "StartTls" or "UserSslTsl"
                ' gives true and "Off" gives false.
                Return (Not myEncryptionSetting = ENCRYPTIONTYPE_OFF)
            End Get
            Set(ByVal Value As Boolean)
                If Not Value Then
                    ' Switching off stores the Off constant, after which the getter reads false.
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property
    End Class


End Namespace
