' Carries the mail-receive settings, which are written to and read from XML under the type name
' MailReceive. Most settings are held as strings, flags and numbers included, while verification
' strength, auto-receive checking and receive printing are nested objects. Copy and Equals walk
' the same fifteen members, and each hands the three nested ones to that object's own Copy and
' Equals. The XmlIgnore Is* properties are Boolean views over the same backing strings, so writing
' one changes the text that Copy and Equals see.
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
''' Class of MailReceive info
''' </summary>
''' <remarks></remarks>
<XmlType("MailReceive")> _
Public Class CMailReceive

    ''' <summary>
    ''' IsEnable reads this text back through CBool, and its setter rewrites it as "True" or
    ''' "False".
    ''' </summary>
    Private myEnable As String = "False"                  'String Type. Using "False" or "True" or "ClientRelay".
    Private myServerType As String = ""                  '[Option Specification]Conditional Character string type. Using "SmtpServer" or "Pop3Apop" or "Pop3b4s" or "Imap4".
    Private myServerAddress As String = ""                  'Character string type (Maximum 120 digit) 
    ''' <summary>
    ''' Port numbers are stored as text, and nothing here parses them or checks their range.
    ''' </summary>
    Private myPortNo As String = ""                           'Numeric Type 
    Private myUser As String = ""                                         'Character string type (Maximum 120 digit) 
    Private myPassword As String = ""                         'Character string type (Maximum 31 digit) 
    ''' <summary>
    ''' The default timeout text is ReceiveMode_30sec, which is "30". The constant is declared
    ''' further down, which VB allows for constants.
    ''' </summary>
    Private myTimeOut As String = ReceiveMode_30sec

    ''' <summary>
    ''' CStr(False) yields "False", so these flags start with text that the Is* getters can parse
    ''' back with CBool.
    ''' </summary>
    Private myApop As String = CStr(False)                                 '[Option Specification]Character string type. Using "True" or "False".
    Private myUserSslTsl As String = CStr(False)                   '[Option Specification]Character string type. Using "True" or "False".
    ''' <summary>
    ''' Nested objects are created with the instance, so Copy and Equals can call into them on a
    ''' fresh object. When XmlSerializer finds no element for a member, that member keeps this
    ''' default instance.
    ''' </summary>
    Private myVerificationStrength As New Parameter.CVerificationStrength '[Option Specification]Character string type. Using "AcceptAll" or "VerifyMessage" or "VerifyAll".
    Private mySslTslPortNo As String = ""                               '[Option Specification]Numeric Type
    Private myPasswordEnable As String = CStr(False)  'Character string type. Using "True" or "False".
    ''' <summary>
    ''' The default is "On", so IsMdnResult starts out True.
    ''' </summary>
    Private myMdnResult As String = ReplayMdn_On        'Character string type. Using "On" or "Off".
    Private myAutoReceiveCheck As New Parameter.CAutoReceiveCheck        'Ver4.5
    Private myMailReceivePrint As New Parameter.CMailReceivePrint        'Ver4.5

    ''' <summary>
    ''' Timeout texts in 30-second steps from "30" to "300". TimeOut's setter does not check values
    ''' against this list.
    ''' </summary>
    Public Const ReceiveMode_30sec As String = "30"
    Public Const ReceiveMode_60sec As String = "60"
    Public Const ReceiveMode_90sec As String = "90"
    Public Const ReceiveMode_120sec As String = "120"
    Public Const ReceiveMode_150sec As String = "150"
    Public Const ReceiveMode_180sec As String = "180"
    Public Const ReceiveMode_210sec As String = "210"
    Public Const ReceiveMode_240sec As String = "240"
    Public Const ReceiveMode_270sec As String = "270"
    Public Const ReceiveMode_300sec As String = "300"

    ''' <summary>
    ''' These are MdnResult's two texts, and IsMdnResult reads and writes only these.
    ''' </summary>
    Private Const ReplayMdn_On As String = "On"
    Private Const ReplayMdn_Off As String = "Off"

    Private Const MdnResult_On As String = "On"
    Private Const MdnResult_Off As String = "Off"

    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    Public Property ServerType() As String                        '[Option Specification]
        Get
            Return myServerType
        End Get
        Set(ByVal value As String)
            myServerType = value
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

    Public Property PortNo() As String                             '[Option Specification]
        Get
            Return myPortNo
        End Get
        Set(ByVal value As String)
            myPortNo = value
        End Set
    End Property

    Public Property User() As String
        Get
            Return myUser
        End Get
        Set(ByVal value As String)
            myUser = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return myPassword
        End Get
        Set(ByVal value As String)
            myPassword = value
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

    Public Property Apop() As String                              '[Option Specification]
        Get
            Return myApop
        End Get
        Set(ByVal value As String)
            myApop = value
        End Set
    End Property

    Public Property UserSslTsl() As String                       '[Option Specification]
        Get
            Return myUserSslTsl
        End Get
        Set(ByVal value As String)
            myUserSslTsl = value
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

    Public Property SslTslPortNo() As String                          '[Option Specification]
        Get
            Return mySslTslPortNo
        End Get
        Set(ByVal value As String)
            mySslTslPortNo = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps PasswordEnable out of the XML, so a deserialized object keeps the default
    ''' "False" here. Copy still carries it and Equals still compares it, so two objects that differ
    ''' only in this flag are unequal even when their XML matches.
    ''' </summary>
    <XmlIgnore()> Public Property PasswordEnable() As String
        Get
            Return myPasswordEnable
        End Get
        Set(ByVal Value As String)
            myPasswordEnable = Value
        End Set
    End Property

    Public Property MdnResult() As String
        Get
            Return myMdnResult
        End Get
        Set(ByVal Value As String)
            myMdnResult = Value
        End Set
    End Property

    Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
        Get
            Return myAutoReceiveCheck
        End Get
        Set(ByVal value As Parameter.CAutoReceiveCheck)
            myAutoReceiveCheck = value
        End Set
    End Property

    Public Property MailReceivePrint() As Parameter.CMailReceivePrint
        Get
            Return myMailReceivePrint
        End Get
        Set(ByVal value As Parameter.CMailReceivePrint)
            myMailReceivePrint = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a new instance and overwrites every member. Strings are assigned directly, which is
    ''' harmless because .NET strings are immutable. Each nested object is taken from its own Copy
    ''' call instead of assigning this instance's reference.
    ''' </summary>
    Public Function Copy() As CMailReceive
        Dim objCopy As New CMailReceive

        With objCopy
            .Enable = Enable
            .ServerType = ServerType
            .ServerAddress = ServerAddress
            .PortNo = PortNo
            .User = User
            .Password = Password
            .TimeOut = TimeOut
            .Apop = Apop
            .UserSslTsl = UserSslTsl
            ' Copy is called on the current nested value, so a VerificationStrength set to Nothing
            ' makes this line throw NullReferenceException.
            .VerificationStrength = VerificationStrength.Copy()
            .SslTslPortNo = SslTslPortNo
            .PasswordEnable = PasswordEnable
            .MdnResult = MdnResult
            .AutoReceiveCheck = AutoReceiveCheck.Copy    'Ver4.5
            .MailReceivePrint = MailReceivePrint.Copy    'Ver4.5
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' Stops at the first differing member and compares strings ordinally and case-sensitively with
    ''' String.Equals. For example, TimeOut "30" and "030" are a mismatch. A Nothing argument, or a
    ''' member set to Nothing on this side, throws NullReferenceException.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
        With objInfo

            If Not Enable.Equals(.Enable) Then _
                Return False

            If Not ServerType.Equals(.ServerType) Then _
                Return False
            If Not ServerAddress.Equals(.ServerAddress) Then _
                Return False
            If Not PortNo.Equals(.PortNo) Then _
                Return False

            If Not User.Equals(.User) Then _
                Return False
            ' Password takes part in equality, so two settings that differ only in password are
            ' not equal.
            If Not Password.Equals(.Password) Then _
                Return False
            If Not TimeOut.Equals(.TimeOut) Then _
                Return False

            If Not Apop.Equals(.Apop) Then _
                Return False
            If Not UserSslTsl.Equals(.UserSslTsl) Then _
                Return False
            If Not VerificationStrength.Equals(.VerificationStrength) Then _
                Return False
            If Not SslTslPortNo.Equals(.SslTslPortNo) Then _
                Return False

            If Not PasswordEnable.Equals(.PasswordEnable) Then _
                Return False

            If Not MdnResult.Equals(.MdnResult) Then _
                Return False

            ' Nested members are compared through their own Equals, and what counts as equal for
            ' them is decided there.
            If Not AutoReceiveCheck.Equals(.AutoReceiveCheck) Then _
                Return False    'Ver4.5
            If Not MailReceivePrint.Equals(.MailReceivePrint) Then _
                Return False    'Ver4.5
        End With

        Return True

    End Function

    ''' <summary>
    ''' CBool parses "True" or "False" in any letter case, and numeric text where non-zero means
    ''' True. Any other text, empty included, throws InvalidCastException. The setter writes "True"
    ''' or "False" through CStr.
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
    ''' IsUserSslTsl, IsApop and IsPasswordEnable make the same CBool/CStr round trip as IsEnable,
    ''' each over its own field.
    ''' </summary>
    <XmlIgnore()> Public Property IsUserSslTsl() As Boolean
        Get
            Return CBool(myUserSslTsl)
        End Get
        Set(ByVal Value As Boolean)
            myUserSslTsl = CStr(Value)
        End Set
    End Property
    <XmlIgnore()> Public Property IsApop() As Boolean
        Get
            Return CBool(myApop)
        End Get
        Set(ByVal Value As Boolean)
            myApop = CStr(Value)
        End Set
    End Property

    <XmlIgnore()> Public Property IsPasswordEnable() As Boolean
        Get
            Return CBool(myPasswordEnable)
        End Get
        Set(ByVal Value As Boolean)
            myPasswordEnable = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike the CBool-based flags, this maps text. Only "On" reads True, while "Off", empty or
    ''' any other text reads False and never throws. Setting True writes "On" and setting False
    ''' writes "Off". So reading unknown text gives False, and writing that value back stores "Off".
    ''' </summary>
    <XmlIgnore()> Public Property IsMdnResult() As Boolean
        Get
            If myMdnResult = ReplayMdn_On Then
                Return True
            Else
                'ReplayMdn_Off Or others
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                myMdnResult = ReplayMdn_On
            Else
                myMdnResult = ReplayMdn_Off
            End If
        End Set
    End Property
End Class

End Namespace
