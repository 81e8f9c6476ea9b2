' Describes outgoing mail settings as one XML-serializable object. Flags and numbers are kept as
' strings, and nested setting objects hold verification strength, MDN, authentication, server
' limit and binary division. The Is* properties convert the string flags with CBool and CStr and
' are hidden from XmlSerializer, so the XML carries text such as "True" or "False". Copy and
' Equals walk every property in the same order and pass each nested object to its own Copy or
' Equals, so any new property must be added to both. The nested properties start as new instances,
' and both methods rely on none of them being set to Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.parameter
Namespace AdminSetting.Network
    ''' <summary>
    ''' The XML type name is MailSend rather than the class name.
    ''' </summary>
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend
        ''' <summary>
        ''' These are the values meant for EncryptionSetting. Inside this class only
        ''' ENCRYPTIONTYPE_OFF is tested, by EnableEncryption.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' These are the values meant for TimeOut: number text from 30 to 300 in steps of 30. The
        ''' setter accepts any string, so these values are conventions, not enforced limits.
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

#Region "Properties"
        ''' <summary>
        ''' The flag fields hold Boolean text. CStr(False) gives "False", the same as this literal,
        ''' so every flag starts off, and the Is* properties can parse each one on a new instance.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Private myScanSending As String = CStr(False)
        ''' <summary>
        ''' scan sending
        ''' </summary>
        Public Property ScanSending() As String
            Get
                Return Me.myScanSending
            End Get
            Set(ByVal value As String)
                Me.myScanSending = value
            End Set
        End Property
        Private myServerAddress As String = ""
        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal value As String)
                Me.myServerAddress = value
            End Set
        End Property
        Private myPortNo As String = ""
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property
        Private myFrom As String = ""
        Public Property From() As String
            Get
                Return Me.myFrom
            End Get
            Set(ByVal value As String)
                Me.myFrom = value
            End Set
        End Property
        Private myReplyTo As String = ""
        Public Property ReplyTo() As String
            Get
                Return Me.myReplyTo
            End Get
            Set(ByVal value As String)
                Me.myReplyTo = value
            End Set
        End Property
        ''' <summary>
        ''' Nested settings are created together with the instance so that Copy and Equals can call
        ''' into them straight away. Assigning Nothing through any of these setters makes both
        ''' methods throw.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength = New CVerificationStrength
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                Me.myVerificationStrength = value
            End Set
        End Property
        ''' <summary>
        ''' Starts with encryption off, which is the one value EnableEncryption reads as False.
        ''' </summary>
        Private myEncryptionSetting As String = ENCRYPTIONTYPE_OFF
        Public Property EncryptionSetting() As String
            Get
                Return Me.myEncryptionSetting
            End Get
            Set(ByVal value As String)
                Me.myEncryptionSetting = value
            End Set
        End Property
        Private mySslTslPortNo As String = ""
        ''' <summary>
        ''' SSL/TLS port number
        ''' </summary>
        Public Property SslTslPortNo() As String
            Get
                Return Me.mySslTslPortNo
            End Get
            Set(ByVal value As String)
                Me.mySslTslPortNo = value
            End Set
        End Property
        Private myStatusNotify As String = CStr(False)
        Public Property StatusNotify() As String
            Get
                Return Me.myStatusNotify
            End Get
            Set(ByVal value As String)
                Me.myStatusNotify = value
            End Set
        End Property
        Private myTotalCounterNotify As String = CStr(False)
        ''' <summary>
        ''' NotificationSettingTotalCounter
        ''' </summary>
        Public Property TotalCounterNotify() As String
            Get
                Return Me.myTotalCounterNotify
            End Get
            Set(ByVal value As String)
                Me.myTotalCounterNotify = value
            End Set
        End Property
        Private myMdn As CMdn = New CMdn
        Public Property Mdn() As CMdn
            Get
                Return Me.myMdn
            End Get
            Set(ByVal value As CMdn)
                Me.myMdn = value
            End Set
        End Property
        Private myAuthentication As CMailSendAuthentication = New CMailSendAuthentication
        ''' <summary>
        ''' The element name is given explicitly and matches the property name, so the XML element
        ''' is Authentication.
        ''' </summary>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As CMailSendAuthentication
            Get
                Return Me.myAuthentication
            End Get
            Set(ByVal value As CMailSendAuthentication)
                Me.myAuthentication = value
            End Set
        End Property
        ''' <summary>
        ''' The default timeout is the "60" value from the constants above.
        ''' </summary>
        Private myTimeOut As String = SendMode_60sec
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property
        Private myServerLimit As CServerLimit = New CServerLimit
        Public Property ServerLimit() As CServerLimit
            Get
                Return Me.myServerLimit
            End Get
            Set(ByVal value As CServerLimit)
                Me.myServerLimit = value
            End Set
        End Property
        Private myBinaryDivision As CBinaryDivision = New CBinaryDivision
        Public Property BinaryDivision() As CBinaryDivision
            Get
                Return Me.myBinaryDivision
            End Get
            Set(ByVal value As CBinaryDivision)
                Me.myBinaryDivision = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Function"
        ''' <summary>
        ''' String properties are assigned directly because strings are immutable. Each nested
        ''' object is not assigned directly but goes through its own Copy method.
        ''' </summary>
        Public Function Copy() As CMailSend
            Dim obj As New CMailSend
            With obj
                .Enable = Me.Enable
                .ScanSending = Me.ScanSending
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .From = Me.From
                .ReplyTo = Me.ReplyTo
                .VerificationStrength = Me.VerificationStrength.Copy()
                .EncryptionSetting = Me.EncryptionSetting
                .SslTslPortNo = Me.SslTslPortNo
                .StatusNotify = Me.StatusNotify
                .TotalCounterNotify = Me.TotalCounterNotify
                .Mdn = Me.Mdn.Copy()
                .Authentication = Me.Authentication.Copy()
                .TimeOut = Me.TimeOut
                .ServerLimit = Me.ServerLimit.Copy
                .BinaryDivision = Me.BinaryDivision.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Every property is compared in the same order as in Copy, and the method returns False at
        ''' the first difference. String fields compare ordinally and case-sensitively, so "False"
        ''' and "false" differ even though IsEnable reads both as False. objInfo and every property
        ''' on this instance must not be Nothing. Being an Overloads, this method is chosen only for
        ''' an argument typed CMailSend.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ScanSending.Equals(.ScanSending) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.From.Equals(.From) Then Return False
                If Not Me.ReplyTo.Equals(.ReplyTo) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.EncryptionSetting.Equals(.EncryptionSetting) Then Return False
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not Me.StatusNotify.Equals(.StatusNotify) Then Return False
                If Not Me.TotalCounterNotify.Equals(.TotalCounterNotify) Then Return False
                If Not Me.Mdn.Equals(.Mdn) Then Return False
                If Not Me.Authentication.Equals(.Authentication) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.ServerLimit.Equals(.ServerLimit) Then Return False
                If Not Me.BinaryDivision.Equals(.BinaryDivision) Then Return False
            End With
            Return True
        End Function
#End Region
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool on text accepts "True" or "False" in any case, and numeric text such as
                ' "0" or "1". Any other text, including an empty string, throws
                ' InvalidCastException. Example: "1" reads as True, and writing True back stores
                ' "True", after which Equals against the old "1" fails.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CStr(Value)
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsScanSending() As Boolean
            Get
                ' Uses the same conversion rules as IsEnable. The flag starts as "False", so a new
                ' instance reads False.
                Return CBool(Me.myScanSending)
            End Get
            Set(ByVal value As Boolean)
                Me.myScanSending = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' NotificationSettingIsStatusNotifyH
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsStatusNotify() As Boolean
            Get
                ' Uses the same CBool and CStr round trip. Setting the flag stores the text "True"
                ' or "False" that XmlSerializer then writes for StatusNotify.
                Return CBool(Me.myStatusNotify)
            End Get
            Set(ByVal value As Boolean)
                Me.myStatusNotify = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' NotificationSettingIsTotalCounterNotify
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CBool(Me.myTotalCounterNotify)
            End Get
            Set(ByVal value As Boolean)
                Me.myTotalCounterNotify = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Any value other than exactly "Off" counts as enabled, including an empty string or an
        ''' unknown type. This property has no XmlIgnore, so XmlSerializer writes and reads it as an
        ''' element as well.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Only False has an effect. True leaves EncryptionSetting unchanged, so turning
                ' encryption on needs a type written to EncryptionSetting. If the setting is "Off"
                ' and True is assigned, the property still reads back False.
                If value = False Then
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
