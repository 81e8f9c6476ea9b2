' Carries the mail-send settings, serialized under the XML type name MailSend. Server, addresses,
' encryption choice, notification flags and timeout are strings, while verification strength, MDN,
' authentication, server limit and binary division are nested objects. Copy and Equals walk the
' same sixteen members and hand the five nested ones to their own Copy and Equals. The XmlIgnore
' Is* properties turn four "True"/"False" strings into Booleans with CBool and CStr, and
' EnableEncryption is derived from EncryptionSetting. These views hold no state of their own, so
' Copy and Equals do not handle them separately.
#Region " Imports "
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60
#End Region

Namespace AdminSetting.Network
'*****************************************************************
'*****************************************************************
'Ver5.0 Edit
'*****************************************************************
'*****************************************************************

''' <summary>
''' Class of MailSend info
''' </summary>
''' <remarks></remarks>
<XmlType("MailSend")> _
Public Class CMailSend

    ''' <summary>
    ''' IsEnable reads this text through CBool and writes it back as "True" or "False".
    ''' </summary>
    Private myEnable As String = "False"           'String Type. Using "True" or "False".
    Private myScanSending As String = CStr(False)                  'Character string type. Using "True" or "False".
    Private myServerAddress As String = ""                    'Character string type (Maximum 120 digit)
    ''' <summary>
    ''' Port numbers are text, and nothing here parses them or checks their range.
    ''' </summary>
    Private myPortNo As String = ""                          'Numeric Type
    Private myFrom As String = ""                           'Character string type (Maximum 31 digit)
    Private myReplyTo As String = ""                               'Character string type (Maximum 31 digit)
    ''' <summary>
    ''' Created with the instance so Copy and Equals can call into it on a fresh object.
    ''' XmlSerializer leaves this default in place when the element is missing.
    ''' </summary>
    Private myVerificationStrength As New Parameter.CVerificationStrength  'Character string type. Using "AcceptAll" or "VerifyMessage" or "VerifyAll".
    ''' <summary>
    ''' These are EncryptionSetting's allowed texts. The default is ENCRYPTIONTYPE_OFF, and
    ''' EnableEncryption treats every other value as encryption on.
    ''' </summary>
    Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
    Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
    Public Const ENCRYPTIONTYPE_OFF As String = "Off"
    Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
    Private mySslTslPortNo As String = ""          'Numeric Type
    Private myStatusNotify As String = CStr(False)           'Character string type. Using "True" or "False".
    Private myTotalCounterNotify As String = CStr(False)         'Character string type. Using "True" or "False".
    Private myMdn As New Parameter.CMdn

    Private myAuthentication As New Parameter.CMailSendAuthentication
    ''' <summary>
    ''' Timeout texts in 30-second steps from "30" to "300". TimeOut's setter does not check values
    ''' against them.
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
    ''' <summary>
    ''' Declared after the constants it uses, with "60" seconds as the default text.
    ''' </summary>
    Private myTimeOut As String = SendMode_60sec

    ''' <summary>
    ''' Like the other nested members, both are built eagerly so that Copy and Equals never meet
    ''' Nothing on a fresh object.
    ''' </summary>
    Private myServerLimit As New Parameter.CServerLimit
    Private myBinaryDivision As New Parameter.CBinaryDivision

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    Public Property ScanSending() As String
        Get
            Return myScanSending
        End Get
        Set(ByVal value As String)
            myScanSending = value
        End Set
    End Property
    Public Property ServerAddress() As String                    '[Option Specification]
        Get
            Return myServerAddress
        End Get
        Set(ByVal value As String)
            myServerAddress = value
        End Set
    End Property

    Public Property PortNo() As String                       '[Option Specification]
        Get
            Return myPortNo
        End Get
        Set(ByVal value As String)
            myPortNo = value
        End Set
    End Property

    Public Property From() As String                       '[Option Specification]
        Get
            Return myFrom
        End Get
        Set(ByVal value As String)
            myFrom = value
        End Set
    End Property

    Public Property ReplyTo() As String
        Get
            Return myReplyTo
        End Get
        Set(ByVal value As String)
            myReplyTo = value
        End Set
    End Property

    Public Property VerificationStrength() As Parameter.CVerificationStrength                   '[Option Specification]
        Get
            Return myVerificationStrength
        End Get
        Set(ByVal value As Parameter.CVerificationStrength)
            myVerificationStrength = value
        End Set
    End Property

    Public Property EncryptionSetting() As String                           '[Option Specification]
        Get
            Return myEncryptionSetting
        End Get
        Set(ByVal value As String)
            myEncryptionSetting = value
        End Set
    End Property

    Public Property SslTslPortNo() As String                             '[Option Specification]
        Get
            Return mySslTslPortNo
        End Get
        Set(ByVal value As String)
            mySslTslPortNo = value
        End Set
    End Property

    Public Property StatusNotify() As String        '[Option Specification]
        Get
            Return myStatusNotify
        End Get
        Set(ByVal value As String)
            myStatusNotify = value
        End Set
    End Property

    Public Property TotalCounterNotify() As String        '[Option Specification]
        Get
            Return myTotalCounterNotify
        End Get
        Set(ByVal value As String)
            myTotalCounterNotify = value
        End Set
    End Property

    Public Property Mdn() As Parameter.CMdn        '[Option Specification]
        Get
            Return myMdn
        End Get
        Set(ByVal value As Parameter.CMdn)
            myMdn = value
        End Set
    End Property

    ''' <summary>
    ''' The element name equals the property name, so the XML element is Authentication either way.
    ''' Changing ElementName would stop XmlSerializer from mapping elements written under the old
    ''' name.
    ''' </summary>
    <XmlElement(ElementName:="Authentication")> Public Property Authentication() As Parameter.CMailSendAuthentication
        Get
            Return myAuthentication
        End Get
        Set(ByVal Value As Parameter.CMailSendAuthentication)
            myAuthentication = Value
        End Set
    End Property


    Public Property TimeOut() As String                    '[Option Specification]
        Get
            Return myTimeOut
        End Get
        Set(ByVal value As String)
            myTimeOut = value
        End Set
    End Property


    Public Property ServerLimit() As Parameter.CServerLimit                   '[Option Specification]
        Get
            Return myServerLimit
        End Get
        Set(ByVal value As Parameter.CServerLimit)
            myServerLimit = value
        End Set
    End Property

    Public Property BinaryDivision() As Parameter.CBinaryDivision                   '[Option Specification]
        Get
            Return myBinaryDivision
        End Get
        Set(ByVal value As Parameter.CBinaryDivision)
            myBinaryDivision = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a fresh instance. The eleven strings are assigned directly, and the five nested
    ''' objects each come from their own Copy. Any nested member set to Nothing throws
    ''' NullReferenceException here.
    ''' </summary>
    Public Function Copy() As CMailSend
        Dim objCopy As New CMailSend

        With objCopy
            .Enable = Enable
            .ScanSending = ScanSending
            .ServerAddress = ServerAddress
            .PortNo = PortNo
            .From = From
            .ReplyTo = ReplyTo
            .VerificationStrength = VerificationStrength.Copy()
            .EncryptionSetting = EncryptionSetting
            .SslTslPortNo = SslTslPortNo
            .StatusNotify = StatusNotify
            .TotalCounterNotify = TotalCounterNotify
            .Mdn = Mdn.Copy()
            .Authentication = Authentication.Copy()
            .TimeOut = TimeOut
            .ServerLimit = ServerLimit.Copy()
            .BinaryDivision = BinaryDivision.Copy
        End With

        Return objCopy
    End Function

#Region "Set or Get Flag by Property"

    ''' <summary>
    ''' CBool accepts "True" or "False" in any case, and numeric text where non-zero means True.
    ''' Other text, empty included, throws InvalidCastException. The setter writes CStr of the
    ''' Boolean, which is "True" or "False".
    ''' </summary>
    <XmlIgnore()> Public Property IsEnable() As Boolean
        Get
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' IsScanSending, IsStatusNotify and IsTotalCounterNotify make the same CBool/CStr round trip
    ''' over their own fields.
    ''' </summary>
    <XmlIgnore()> Public Property IsScanSending() As Boolean
        Get
            Return CBool(myScanSending)
        End Get
        Set(ByVal Value As Boolean)
            myScanSending = CStr(Value)
        End Set
    End Property
    <XmlIgnore()> Public Property IsStatusNotify() As Boolean
        Get
            Return CBool(myStatusNotify)
        End Get
        Set(ByVal Value As Boolean)
            myStatusNotify = CStr(Value)
        End Set
    End Property
    <XmlIgnore()> Public Property IsTotalCounterNotify() As Boolean
        Get
            Return CBool(myTotalCounterNotify)
        End Get
        Set(ByVal Value As Boolean)
            myTotalCounterNotify = CStr(Value)
        End Set
    End Property
    ''' <summary>
    ''' Reads True for any EncryptionSetting other than "Off", for example "StartTls", "UserSslTsl"
    ''' or even empty text.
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
            If Value Then
            Else
                myEncryptionSetting = ENCRYPTIONTYPE_OFF
            End If
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Stops at the first differing member, checking members in the same order Copy assigns them.
    ''' Strings compare ordinally and case-sensitively, so EncryptionSetting "starttls" differs from
    ''' "StartTls". A Nothing argument throws NullReferenceException at .Enable.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CMailSend) As Boolean
        With objInfo

            If Not Enable.Equals(.Enable) Then _
                Return False
            If Not ScanSending.Equals(.ScanSending) Then _
                Return False
            If Not ServerAddress.Equals(.ServerAddress) Then _
                Return False
            If Not PortNo.Equals(.PortNo) Then _
                Return False
            If Not From.Equals(.From) Then _
                Return False
            If Not ReplyTo.Equals(.ReplyTo) Then _
                Return False
            If Not VerificationStrength.Equals(.VerificationStrength) Then _
                Return False
            If Not EncryptionSetting.Equals(.EncryptionSetting) Then _
                Return False
            If Not SslTslPortNo.Equals(.SslTslPortNo) Then _
                Return False
            If Not StatusNotify.Equals(.StatusNotify) Then _
                Return False
            If Not TotalCounterNotify.Equals(.TotalCounterNotify) Then _
                Return False
            ' Nested members are judged by their own Equals.
            If Not Mdn.Equals(.Mdn) Then _
                Return False
            If Not Authentication.Equals(.Authentication) Then _
                Return False
            If Not TimeOut.Equals(.TimeOut) Then _
                Return False
            If Not ServerLimit.Equals(.ServerLimit) Then _
                Return False
            If Not BinaryDivision.Equals(.BinaryDivision) Then _
                Return False
        End With

        Return True
    End Function

End Class

End Namespace
