' Holds the mail-sending settings as one record that XmlSerializer reads and writes under the type
' name "MailSend". Most values are stored as strings. The Boolean-looking flags keep
' "True"/"False" text, and the Is* properties convert that text to and from Boolean. Nested
' settings live in child objects that the constructor creates, so Copy and Equals can call into
' each child without a Nothing check. Copy builds a fresh instance and copies every child through
' its own Copy. Equals compares all sixteen serialized properties in turn and stops at the first
' difference.
Option Strict Off
Option Explicit On 
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend
        ''' <summary>
        ''' The flag fields myEnable, myScanSending, myStatusNotify and myTotalCounterNotify are
        ''' Strings, not Booleans. They hold text such as "True" or "False", which serializes as
        ''' that text; the Is* properties convert it.
        ''' </summary>
        Private myEnable As String
        Private myScanSending As String
        Private myServerAddress As String
        Private myPortNo As String
        Private myFrom As String
        Private myReplyTo As String
        ''' <summary>
        ''' Child settings objects. Each is created in the constructor, and Copy and Equals call
        ''' straight into them, so none of them should be set to Nothing.
        ''' </summary>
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

        ''' <summary>
        ''' Values expected in EncryptionSetting. EnableEncryption treats only ENCRYPTIONTYPE_OFF as
        ''' disabled, so any other string counts as encryption on.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' Ten TimeOut strings running from "30" to "300" in steps of 30. The TimeOut property does
        ''' not check that it holds one of them.
        ''' </summary>
        Public Const SendMode_30sec As String = "30"
        Public Const SendMode_60sec As String = "60"
        Public Const SendMode_90sec As String = "90"
        Public Const SendMode_120sec As String = "120"
        Public Const SendMode_150sec As String = "150"
        Public Const SendMode_180sec As String = "180"
        Public Const SendMode_210sec As String = "210"
        Public Const SendMode_240sec As String = "240"
        Public Const SendMode_270sec As String = "270"
        Public Const SendMode_300sec As String = "300"


        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property ScanSending() As String
            Get
                ScanSending = myScanSending
            End Get
            Set(ByVal Value As String)
                myScanSending = Value
            End Set
        End Property
        Public Property ServerAddress() As String
            Get
                ServerAddress = myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                PortNo = myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property From() As String
            Get
                From = myFrom
            End Get
            Set(ByVal Value As String)
                myFrom = Value
            End Set
        End Property
        Public Property ReplyTo() As String
            Get
                ReplyTo = myReplyTo
            End Get
            Set(ByVal Value As String)
                myReplyTo = Value
            End Set
        End Property

        Public Property VerificationStrength() As CVerificationStrength
            Get
                VerificationStrength = myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        Public Property EncryptionSetting() As String
            Get
                EncryptionSetting = myEncryptionSetting
            End Get
            Set(ByVal Value As String)
                myEncryptionSetting = Value
            End Set
        End Property
        Public Property SslTslPortNo() As String
            Get
                SslTslPortNo = mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property
        Public Property StatusNotify() As String
            Get
                StatusNotify = myStatusNotify
            End Get
            Set(ByVal Value As String)
                myStatusNotify = Value
            End Set
        End Property
        Public Property TotalCounterNotify() As String
            Get
                TotalCounterNotify = myTotalCounterNotify
            End Get
            Set(ByVal Value As String)
                myTotalCounterNotify = Value
            End Set
        End Property
        Public Property Mdn() As CMdn
            Get
                Mdn = myMdn
            End Get
            Set(ByVal Value As CMdn)
                myMdn = Value
            End Set
        End Property

        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As CMailSendAuthentication
            Get
                Authentication = myAuthentication
            End Get
            Set(ByVal Value As CMailSendAuthentication)
                myAuthentication = Value
            End Set
        End Property


        Public Property TimeOut() As String
            Get
                TimeOut = myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Public Property ServerLimit() As CServerLimit
            Get
                ServerLimit = myServerLimit
            End Get
            Set(ByVal Value As CServerLimit)
                myServerLimit = Value
            End Set
        End Property

        Public Property BinaryDivision() As CBinaryDivision
            Get
                BinaryDivision = myBinaryDivision
            End Get
            Set(ByVal Value As CBinaryDivision)
                myBinaryDivision = Value
            End Set
        End Property


        Public Sub New()
            myEnable = "False"
            ' Under Option Strict Off the Boolean False is converted to the string "False", the
            ' same text myEnable gets from its literal. The same happens for myStatusNotify and
            ' myTotalCounterNotify below.
            myScanSending = False
            myServerAddress = ""
            myPortNo = ""
            myFrom = ""
            myReplyTo = ""
            myVerificationStrength = New CVerificationStrength
            ' Encryption starts as "Off", so EnableEncryption reads False on a new instance.
            myEncryptionSetting = ENCRYPTIONTYPE_OFF
            mySslTslPortNo = ""
            myStatusNotify = False
            myTotalCounterNotify = False
            myMdn = New CMdn
            myAuthentication = New CMailSendAuthentication
            ' The default timeout is "60", one of the SendMode_ strings above.
            myTimeOut = SendMode_60sec
            myServerLimit = New CServerLimit
            myBinaryDivision = New CBinaryDivision
        End Sub

        ''' <summary>
        ''' Returns a new CMailSend. String properties are assigned directly because .NET strings
        ''' are immutable, and each child object is copied through its own Copy, so the result holds
        ''' child instances separate from this object's.
        ''' </summary>
        Public Function Copy() As CMailSend
            Dim objInfo As CMailSend

            objInfo = New CMailSend
            With objInfo
                .Enable = Enable
                .ScanSending = ScanSending
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .From = From
                .ReplyTo = ReplyTo
                ' The child's Copy is used instead of the reference itself, so changes to the
                ' copy's VerificationStrength do not reach this instance. Mdn, Authentication,
                ' ServerLimit and BinaryDivision below are copied the same way.
                .VerificationStrength = VerificationStrength.Copy()
                .EncryptionSetting = EncryptionSetting
                .SslTslPortNo = SslTslPortNo
                .StatusNotify = StatusNotify
                .TotalCounterNotify = TotalCounterNotify
                .Mdn = Mdn.Copy
                .Authentication = Authentication.Copy
                .TimeOut = TimeOut
                .ServerLimit = ServerLimit.Copy
                .BinaryDivision = BinaryDivision.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' A typed overload beside Object.Equals. It needs objInfo and every compared property on
        ''' this instance to be non-Nothing, because it calls .Equals on them directly. It returns
        ''' False at the first property that differs and True only when all sixteen match.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailSend) As Boolean
            Dim buf As CMailSend

            buf = objInfo

            ' String.Equals is ordinal and case-sensitive, so an Enable of "false" does not match
            ' "False" even though both convert to the same Boolean.
            If Not Enable.Equals(buf.Enable) Then Return False
            If Not ScanSending.Equals(buf.ScanSending) Then Return False
            If Not ServerAddress.Equals(buf.ServerAddress) Then Return False
            If Not PortNo.Equals(buf.PortNo) Then Return False
            If Not From.Equals(buf.From) Then Return False
            If Not ReplyTo.Equals(buf.ReplyTo) Then Return False
            ' Child objects are compared by calling their own Equals with the other instance's
            ' child.
            If Not VerificationStrength.Equals(buf.VerificationStrength) Then Return False
            If Not EncryptionSetting.Equals(buf.EncryptionSetting) Then Return False
            If Not SslTslPortNo.Equals(buf.SslTslPortNo) Then Return False
            If Not StatusNotify.Equals(buf.StatusNotify) Then Return False
            If Not TotalCounterNotify.Equals(buf.TotalCounterNotify) Then Return False
            If Not Mdn.Equals(buf.Mdn) Then Return False
            If Not Authentication.Equals(buf.Authentication) Then Return False
            If Not TimeOut.Equals(buf.TimeOut) Then Return False
            If Not ServerLimit.Equals(buf.ServerLimit) Then Return False
            If Not BinaryDivision.Equals(buf.BinaryDivision) Then Return False

            buf = Nothing

            Return True
        End Function

        ''' <summary>
        ''' The Is* properties carry XmlIgnore, so they never appear in the XML. They only give
        ''' Boolean access to the string fields that are serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The implicit String-to-Boolean conversion accepts "True" or "False" in any case,
                ' and numeric text, where "0" gives False and other numbers give True. Text that
                ' is neither, such as "On", raises InvalidCastException.
                Dim bufEnable As Boolean = myEnable
                Return bufEnable
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean stores "True" or "False" in myEnable, so the Enable property
                ' and the XML see that text.
                myEnable = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                Dim bufEnable As Boolean = myScanSending
                Return bufEnable
            End Get
            Set(ByVal Value As Boolean)
                myScanSending = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                Dim bufStatusNotify As Boolean = myStatusNotify
                Return bufStatusNotify
            End Get
            Set(ByVal value As Boolean)
                Me.myStatusNotify = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Dim bufTotalCounterNotify As Boolean = myTotalCounterNotify
                Return bufTotalCounterNotify
            End Get
            Set(ByVal Value As Boolean)
                myTotalCounterNotify = Value
            End Set
        End Property

        ''' <summary>
        ''' Has no XmlIgnore and has both a getter and a setter, so XmlSerializer treats it as a
        ''' normal property. Reading gives False only when myEncryptionSetting is exactly "Off";
        ''' "StartTls" or "UserSslTsl" gives True.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Only False has an effect, and it sets the encryption to "Off". Setting True
                ' leaves EncryptionSetting as it is, so turning encryption on means assigning
                ' ENCRYPTIONTYPE_USERSSLTSL or ENCRYPTIONTYPE_STARTTLS to EncryptionSetting.
                If Value = False Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
