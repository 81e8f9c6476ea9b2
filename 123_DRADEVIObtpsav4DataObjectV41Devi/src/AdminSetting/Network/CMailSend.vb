' Holds the e-mail sending settings as XML-serializable data: server address and ports, sender and
' reply addresses, encryption mode, notification flags, timeout, and nested objects for
' verification strength, MDN, authentication, server limits and binary division. Flags are kept as
' the text "True" or "False", and the encryption mode and timeout are kept as fixed string codes.
' The string properties are what XmlSerializer writes, while the Is* Boolean wrappers are marked
' XmlIgnore and convert to and from that text with CBool and CStr. The constructor gives every
' field a non-Nothing value, which Copy and Equals need because they call a method on each member.
' Copy builds a new instance and duplicates each nested object through its own Copy. Equals walks
' the same members and stops at the first difference.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' The XmlType attribute makes the serializer use MailSend as the XML type name instead of the
    ''' class name.
    ''' </summary>
    <XmlType(TypeName:="MailSend")> _
    Public Class CMailSend
        ''' <summary>
        ''' Text flag in "True"/"False" form; IsEnable reads it through CBool, so it must hold text
        ''' that CBool accepts.
        ''' </summary>
        Private myEnable As String
        Private myScanSending As String
        Private myServerAddress As String
        Private myPortNo As String
        Private myFrom As String
        Private myReplyTo As String
        ''' <summary>
        ''' Nested object, not a string; Copy duplicates it through its own Copy so the copy and the
        ''' original do not share it.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength
        ''' <summary>
        ''' Holds one of the ENCRYPTIONTYPE_* codes; EnableEncryption derives its Boolean from
        ''' whether this equals ENCRYPTIONTYPE_OFF.
        ''' </summary>
        Private myEncryptionSetting As String
        Private mySslTslPortNo As String
        Private myStatusNotify As String
        Private myTotalCounterNotify As String
        Private myMdn As CMdn
        Private myAuthentication As CMailSendAuthentication
        ''' <summary>
        ''' Holds one of the SendMode_* codes, which are seconds written as text, such as "60".
        ''' </summary>
        Private myTimeOut As String
        Private myServerLimit As CServerLimit
        Private myBinaryDivision As CBinaryDivision

        ''' <summary>
        ''' Every field gets a non-Nothing value, so Copy and Equals can call methods on each member
        ''' of a fresh instance. The literal "False" and CStr(False) produce the same text, so flags
        ''' set either way compare equal in Equals.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myScanSending = CStr(False)
            myServerAddress = ""
            myPortNo = ""
            myFrom = ""
            myReplyTo = ""
            myVerificationStrength = New CVerificationStrength
            myEncryptionSetting = ENCRYPTIONTYPE_OFF
            mySslTslPortNo = ""
            myStatusNotify = CStr(False)
            myTotalCounterNotify = CStr(False)
            myMdn = New CMdn
            myAuthentication = New CMailSendAuthentication
            myTimeOut = SendMode_60sec
            myServerLimit = New CServerLimit
            myBinaryDivision = New CBinaryDivision
        End Sub

        ''' <summary>
        ''' Strings are assigned directly, which is enough because .NET strings are immutable. The
        ''' five nested objects are duplicated through their own Copy, so editing the copy's
        ''' sub-settings leaves this instance unchanged. Each nested member must be non-Nothing, or
        ''' its Copy call fails.
        ''' </summary>
        Public Function Copy() As CMailSend
            Dim theInfo As CMailSend
            theInfo = New CMailSend()
            With theInfo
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
                .ServerLimit = Me.ServerLimit.Copy()
                .BinaryDivision = Me.BinaryDivision.Copy()
            End With
            Copy = theInfo
        End Function

        ''' <summary>
        ''' Compares with another CMailSend member by member and returns False at the first
        ''' mismatch. String.Equals is ordinal and case-sensitive, so "False" and "false" count as
        ''' different even though CBool reads both as False. objInfo must not be Nothing, and
        ''' neither may any member of this instance, since each one is dereferenced.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailSend) As Boolean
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

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property From() As String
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

        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        Public Property EncryptionSetting() As String
            Get
                Return myEncryptionSetting
            End Get
            Set(ByVal value As String)
                myEncryptionSetting = value
            End Set
        End Property

        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property

        Public Property StatusNotify() As String
            Get
                Return myStatusNotify
            End Get
            Set(ByVal value As String)
                myStatusNotify = value
            End Set
        End Property

        Public Property TotalCounterNotify() As String
            Get
                Return myTotalCounterNotify
            End Get
            Set(ByVal value As String)
                myTotalCounterNotify = value
            End Set
        End Property

        Public Property Mdn() As CMdn
            Get
                Return myMdn
            End Get
            Set(ByVal value As CMdn)
                myMdn = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement fixes the element name of this nested object as Authentication.
        ''' </summary>
        <XmlElement(ElementName:="Authentication")> _
        Public Property Authentication() As CMailSendAuthentication
            Get
                Return myAuthentication
            End Get
            Set(ByVal value As CMailSendAuthentication)
                myAuthentication = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Public Property ServerLimit() As CServerLimit
            Get
                Return myServerLimit
            End Get
            Set(ByVal value As CServerLimit)
                myServerLimit = value
            End Set
        End Property

        Public Property BinaryDivision() As CBinaryDivision
            Get
                Return myBinaryDivision
            End Get
            Set(ByVal value As CBinaryDivision)
                myBinaryDivision = value
            End Set
        End Property

        '使用可否（True/False)
        '    False…禁止
        '    True…使用可能
        <XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text without regard to letter case, so "True" and "true"
                ' both give True. Text that is not a Boolean, such as an empty string, makes CBool
                ' throw InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes back "True" or "False", the same spelling the constructor uses, so a
                ' value set here compares equal in Equals with a default one.
                myEnable = CStr(value)
            End Set
        End Property

        'The flag of the docment scan sending(true/false).
        '    false…Not use
        '    true…Use
        <XmlIgnoreAttribute()> _
        Public Property IsScanSending() As Boolean
            Get
                Return CBool(myScanSending)
            End Get
            Set(ByVal value As Boolean)
                myScanSending = CStr(value)
            End Set
        End Property

        'Status Notify(true/false).
        '    false…Invalid.
        '    true…Valid
        <XmlIgnoreAttribute()> _
        Public Property IsStatusNotify() As Boolean
            Get
                Return CBool(myStatusNotify)
            End Get
            Set(ByVal value As Boolean)
                myStatusNotify = CStr(value)
            End Set
        End Property

        'Total Counter Notify(true/false).
        '    false…Invalid.
        '    true…Valid
        <XmlIgnoreAttribute()> _
        Public Property IsTotalCounterNotify() As Boolean
            Get
                Return CBool(myTotalCounterNotify)
            End Get
            Set(ByVal value As Boolean)
                myTotalCounterNotify = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' These are the codes EncryptionSetting takes. Only ENCRYPTIONTYPE_OFF has a special
        ''' meaning in EnableEncryption, where any other text, including an empty string, counts as
        ''' encryption enabled.
        ''' </summary>
        Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
        Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
        Public Const ENCRYPTIONTYPE_OFF As String = "Off"

        ''' <summary>
        ''' Derived view over EncryptionSetting with no field of its own. It is not marked
        ''' XmlIgnore, so XmlSerializer also treats it as a member of the XML form.
        ''' </summary>
        Public Property EnableEncryption() As Boolean
            Get
                ' Example: "StartTls" or "UserSslTsl" returns True, and "Off" returns False.
                If myEncryptionSetting = ENCRYPTIONTYPE_OFF Then Return False
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Setting True leaves EncryptionSetting as it is, so a particular encryption type
                ' has to be chosen through EncryptionSetting. Setting False forces
                ' ENCRYPTIONTYPE_OFF.
                If value Then
                ElseIf myEncryptionSetting = ENCRYPTIONTYPE_OFF Then
                    ' The setting is already Off, so nothing changes.
                    Return
                Else
                    myEncryptionSetting = ENCRYPTIONTYPE_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' Timeout codes run from 30 to 300 seconds in steps of 30, stored as the seconds text. The
        ''' constructor's default is SendMode_60sec.
        ''' </summary>
        Public Const SendMode_30sec As String = "30"       '30sec
        Public Const SendMode_60sec As String = "60"       '60sec
        Public Const SendMode_90sec As String = "90"       '90sec
        Public Const SendMode_120sec As String = "120"      '120sec
        Public Const SendMode_150sec As String = "150"      '150sec
        Public Const SendMode_180sec As String = "180"      '180sec
        Public Const SendMode_210sec As String = "210"      '210sec
        Public Const SendMode_240sec As String = "240"      '240sec
        Public Const SendMode_270sec As String = "270"      '270sec
        Public Const SendMode_300sec As String = "300"      '300sec

    End Class
End Namespace
