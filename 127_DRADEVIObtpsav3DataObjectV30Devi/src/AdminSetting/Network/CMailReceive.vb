' Holds a device's mail settings as three XML-serializable data objects: receiving mail from a
' server, receiving mail over SMTP, and sending mail. Each class stores every setting as a String
' behind a read-write property, so XmlSerializer writes and reads them as text under one shared
' XML namespace. The XmlIgnore'd Is* properties are Boolean views over the same fields. Copy
' builds a new instance property by property and passes nested parameter objects through their own
' Copy(). Equals compares the same properties with String.Equals and returns False at the first
' mismatch. A setting added to a class has to go into both Copy and Equals, or clones drop it and
' comparisons ignore it.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Mail Receive情報
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class CMailReceive
#Region "Shared Propertyes"
        ''' <summary>
        ''' Ten timeout choices, named in seconds, from "30" to "300" in steps of 30. In this class
        ''' only ReceiveMode_30sec is read, as the default for TimeOut.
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
        ''' These are the only texts IsReplayMdn writes, and "On" is the only text it reads as True.
        ''' They are private, so a caller that sets ReplayMdn directly must use the same spelling or
        ''' IsReplayMdn reads False.
        ''' </summary>
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"

        ''' <summary>
        ''' Same On/Off pair for MdnResult. The value is the same as ReplayMdn's, but it is kept
        ''' separate so IsMdnResult does not depend on the ReplayMdn constants.
        ''' </summary>
        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"
#End Region

#Region " Properties for Xml-Serialize "
        ''' <summary>
        ''' Defaults to "False". IsEnable converts this text with Visual Basic's String-to-Boolean
        ''' conversion, so it must stay "True", "False" or numeric text. Any other text, such as
        ''' "On" or "", makes IsEnable throw InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myServerType As String = ""
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property

        Private myServerAddress As String = ""
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Private myPortNo As String = ""
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Private myUser As String = ""
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        Private myPassword As String = ""
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' The Boolean True is converted implicitly to the text "True" when the field is
        ''' initialised, so a new instance serializes AutoReceive as "True". This assignment only
        ''' compiles with Option Strict off.
        ''' </summary>
        Private myAutoReceive As String = True
        Public Property AutoReceive() As String
            Get
                Return myAutoReceive
            End Get
            Set(ByVal Value As String)
                myAutoReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' Default "15" is plain text. Nothing in this class converts it or checks it against a
        ''' range.
        ''' </summary>
        Private myPollingInterval As String = "15"
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal Value As String)
                myPollingInterval = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the True/False fields, ReplayMdn holds "On" or "Off", which IsReplayMdn maps to
        ''' and from Boolean. The default "Off" gives IsReplayMdn = False.
        ''' </summary>
        Private myReplayMdn As String = "Off"
        Public Property ReplayMdn() As String
            Get
                Return myReplayMdn
            End Get
            Set(ByVal Value As String)
                myReplayMdn = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to ReceiveMode_30sec, that is "30". CMailSend starts its TimeOut at "60"
        ''' instead.
        ''' </summary>
        Private myTimeOut As String = ReceiveMode_30sec
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' False becomes the text "False" here. IsApop reads it back with the same implicit
        ''' conversion.
        ''' </summary>
        Private myApop As String = False
        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal Value As String)
                myApop = Value
            End Set
        End Property

		''' <summary>
		''' Defaults to "False" through implicit conversion. IsUserSslTsl is its Boolean view.
		''' </summary>
		Private myUserSslTsl As String = False
		Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property

		Private mySslTslPortNo As String = ""
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "False". IsPasswordEnable reads and writes this field, not Password.
        ''' </summary>
        Private myPasswordEnable As String = False
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "On", so a new instance has IsMdnResult = True while IsReplayMdn is False.
        ''' </summary>
        Private myMdnResult As String = "On"
        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal Value As String)
                myMdnResult = Value
            End Set
        End Property

        ''' <summary>
        ''' Created with the instance because Copy and Equals call members of this object without
        ''' checking for Nothing. If it is set to Nothing, both of them throw
        ''' NullReferenceException.
        ''' </summary>
        Private myAutoReceiveCheck As New Parameter.CAutoReceiveCheck
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal Value As Parameter.CAutoReceiveCheck)
                myAutoReceiveCheck = Value
            End Set
        End Property

#Region " method Copy "
        Public Function Copy() As CMailReceive
            ' Sets each property on a fresh instance. The strings are immutable, so the clone and
            ' this object sharing their references is harmless.
            Dim objClone As New CMailReceive
            With objClone
                .Enable = Me.Enable
                .ServerType() = Me.ServerType()
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .User = Me.User
                .Password = Me.Password
                .AutoReceive = Me.AutoReceive
                .PollingInterval = Me.PollingInterval
                .ReplayMdn = Me.ReplayMdn
                .TimeOut = Me.TimeOut
                .Apop = Me.Apop
                .UserSslTsl = Me.UserSslTsl
                .SslTslPortNo = Me.SslTslPortNo
                .PasswordEnable = Me.PasswordEnable
                .MdnResult = Me.MdnResult
                ' The nested object goes through its own Copy() instead of being assigned
                ' directly, so the clone is not handed this instance's reference.
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy()
            End With
            Return objClone
        End Function
#End Region

#Region " Method Equals "
        ''' <summary>
        ''' Declared Overloads, not Overrides. It only runs when the argument is typed as
        ''' CMailReceive; through an Object reference, Object.Equals applies instead. If objInfo is
        ''' Nothing, the first .Enable access throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive. For example, "True" against "true"
                ' returns False here, although IsEnable reads both as True.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.User.Equals(.User) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.AutoReceive.Equals(.AutoReceive) Then Return False
                If Not Me.PollingInterval.Equals(.PollingInterval) Then Return False
                If Not Me.ReplayMdn.Equals(.ReplayMdn) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.Apop.Equals(.Apop) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then Return False
                If Not Me.MdnResult.Equals(.MdnResult) Then Return False
                ' The nested comparison is left to CAutoReceiveCheck's own Equals. True is
                ' returned only if it and all fifteen strings above match.
                If Not Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) Then Return False
            End With
            Return True
        End Function
#End Region

#End Region

#Region " Properties for use "
        ''' <summary>
        ''' Reads and writes myEnable through implicit conversion. Setting True stores "True", so
        ''' Enable then serializes as "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' With myEnable = "True" this returns True. With "On" or "" the conversion throws
                ' InvalidCastException instead of returning False.
                Return myEnable
            End Get
            Set(ByVal Value As Boolean)
                myEnable = Value
            End Set
        End Property

		<XmlIgnore()> _
		Public Property IsUserSslTsl() As Boolean
			Get
				' Same conversion as IsEnable. Setting it stores "True" or "False" in UserSslTsl.
				Return myUserSslTsl
			End Get
			Set(ByVal Value As Boolean)
				myUserSslTsl = Value
			End Set
		End Property

        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                ' A String-to-Boolean conversion of myApop. The setter below writes back "True" or
                ' "False".
                Return myApop
            End Get
            Set(ByVal Value As Boolean)
                myApop = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAutoReceive() As Boolean
            Get
                ' Reads myAutoReceive, which starts as "True", so a new instance returns True.
                Return myAutoReceive
            End Get
            Set(ByVal Value As Boolean)
                myAutoReceive = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Converts myPasswordEnable. It does not look at whether Password is empty.
                Return myPasswordEnable
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = Value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsReplayMdn() As Boolean
            Get
                ' Only the exact text "On" gives True. "on", "True" and "" all give False, and
                ' none of them throws, unlike the Is* properties above.
                If myReplayMdn = ReplayMdn_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always writes one of the two constants. Setting through this property therefore
                ' turns any other stored text back into "On" or "Off".
                If Value Then
                    myReplayMdn = ReplayMdn_On
                Else
                    myReplayMdn = ReplayMdn_Off
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Same mapping as IsReplayMdn: exactly "On" is True and everything else is False.
                If myMdnResult = MdnResult_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "On" for True and "Off" for False.
                If Value Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property


#End Region

    End Class

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Mail Receive(SMTP)情報
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class CMailReceiveSmtp
#Region " プロパティ "

#Region " 共有プロパティ "
        ''' <summary>
        ''' Allowed SslType texts; the default is Off. IsEnable and IsDsnResult reuse SslType_Off as
        ''' their "Off" text, so changing this constant changes what those two properties write and
        ''' recognise.
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"
#End Region

        ''' <summary>
        ''' Defaults to "False", but the IsEnable setter writes "On" or "Off". For example, after
        ''' IsEnable = False the field holds "Off", and Equals against a new instance still holding
        ''' "False" returns False, although both read as disabled.
        ''' </summary>
        Private myEnable As String = "False"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

		''' <summary>
		''' Kept separate from PortNo and SslPortNo. This class does not choose a port from the
		''' SslType.
		''' </summary>
		Private mySslType As String = SslType_Off
        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal Value As String)
                mySslType = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults are "25" for PortNo and "465" for SslPortNo, the standard SMTP and SMTPS ports,
        ''' stored as text.
        ''' </summary>
        Private myPortNo As String = "25"
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Private mySslPortNo As String = "465"
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "300". This class has no constant list for its timeout.
        ''' </summary>
        Private myTimeOut As String = "300"
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Both nested objects are created with the instance, because Copy and Equals call their
        ''' members without checking for Nothing.
        ''' </summary>
        Private myMailReceiveSmtpAuthentication As New Parameter.CMailReceiveSmtpAuthentication
        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal Value As Parameter.CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = Value
            End Set
        End Property

        Private myDomainFilter As New Parameter.CMailReceiveSmtpDomainFilter
        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal Value As Parameter.CMailReceiveSmtpDomainFilter)
                myDomainFilter = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "On". IsDsnResult treats only "Off" as False.
        ''' </summary>
        Private myDsnResult As String = "On"
        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal Value As String)
                myDsnResult = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "1", stored as text and not checked here.
        ''' </summary>
        Private myMaxConnectCount As String = "1"
        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal Value As String)
                myMaxConnectCount = Value
            End Set
        End Property

        '' Method Copy()
        Public Function Copy() As CMailReceiveSmtp
            ' Copies the strings directly and passes both nested objects through their own Copy().
            Dim objClone As New CMailReceiveSmtp
            With objClone
                .Enable = Me.Enable
                .SslType = Me.SslType
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .TimeOut = Me.TimeOut
                .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy()
                .DomainFilter = Me.DomainFilter.Copy()
                .DsnResult = Me.DsnResult
                .MaxConnectCount = Me.MaxConnectCount
            End With
            Return objClone
        End Function

        '' Method Equals()
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            ' Ordinal, case-sensitive and stops at the first mismatch. It throws
            ' NullReferenceException if objInfo or a nested object is Nothing.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.SslType.Equals(.SslType) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) Then Return False
                If Not Me.DomainFilter.Equals(.DomainFilter) Then Return False
                If Not Me.DsnResult.Equals(.DsnResult) Then Return False
                If Not Me.MaxConnectCount.Equals(.MaxConnectCount) Then Return False
            End With
            Return True
        End Function

        ' XMLIgnore Property IsEnable
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Enable
				If myEnable = SslType_Off OrElse myEnable = "False" Then
					' For example, "Off" or "False" returns False, while "On", "True" and "" all
					' return True.
					Return False
				Else
					Return True
				End If
            End Get
            Set(ByVal Value As Boolean)
                ' Enable
				If Value Then
					' Stores "On" or "Off" rather than "True" or "False"; the getter treats any
					' text other than "Off" or "False" as enabled.
					myEnable = "On"
				Else
					' Writes "Off" through SslType_Off, not "False".
					myEnable = SslType_Off
				End If
            End Set
        End Property

        ' XMLIgnore Property IsDsnResult
        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' DsnResult
				If myDsnResult = SslType_Off Then
					' Only "Off" is False here, so DsnResult = "False" makes IsDsnResult True.
					' IsEnable treats "False" the other way.
					Return False
				Else
					Return True
				End If
            End Get
            Set(ByVal Value As Boolean)
                ' DsnResult
				If Value Then
					' Writes "On" for True, matching the default.
					myDsnResult = "On"
				Else
					myDsnResult = SslType_Off
				End If
            End Set
        End Property


#End Region

    End Class

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Mail Send情報
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class CMailSend
#Region " プロパティ "
        ''' <summary>
        ''' Ten timeout choices, named in seconds, from "30" to "300". Only SendMode_60sec is read,
        ''' as the TimeOut default.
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
		''' Defaults to "False". IsEnable converts it implicitly, so text other than "True", "False"
		''' or numeric text makes IsEnable throw InvalidCastException.
		''' </summary>
		Private myEnable As String = "False"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		''' <summary>
		''' False becomes "False" at initialisation. The same applies to the other fields here
		''' initialised with a Boolean.
		''' </summary>
		Private myScanSending As String = False
		Public Property ScanSending() As String
			Get
				Return myScanSending
			End Get
			Set(ByVal Value As String)
				myScanSending = Value
			End Set
		End Property

		Private myServerAddress As String = ""
		Public Property ServerAddress() As String
			Get
				Return myServerAddress
			End Get
			Set(ByVal Value As String)
				myServerAddress = Value
			End Set
		End Property

		Private myPortNo As String = ""
		Public Property PortNo() As String
			Get
				Return myPortNo
			End Get
			Set(ByVal Value As String)
				myPortNo = Value
			End Set
		End Property

		Private myFrom As String = ""
		Public Property From() As String
			Get
				Return myFrom
			End Get
			Set(ByVal Value As String)
				myFrom = Value
			End Set
		End Property

		Private myReplyTo As String = ""
		Public Property ReplyTo() As String
			Get
				Return myReplyTo
			End Get
			Set(ByVal Value As String)
				myReplyTo = Value
			End Set
		End Property

		''' <summary>
		''' Defaults to "False". IsUserSslTsl is its Boolean view; SslTslPortNo is separate and
		''' starts empty.
		''' </summary>
		Private myUserSslTsl As String = False
		Public Property UserSslTsl() As String
			Get
				Return myUserSslTsl
			End Get
			Set(ByVal Value As String)
				myUserSslTsl = Value
			End Set
		End Property

		Private mySslTslPortNo As String = ""
		Public Property SslTslPortNo() As String
			Get
				Return mySslTslPortNo
			End Get
			Set(ByVal Value As String)
				mySslTslPortNo = Value
			End Set
		End Property

		Private myStatusNotify As String = False
		Public Property StatusNotify() As String
			Get
				Return myStatusNotify
			End Get
			Set(ByVal Value As String)
				myStatusNotify = Value
			End Set
		End Property

		Private myTotalCounterNotify As String = False
		Public Property TotalCounterNotify() As String
			Get
				Return myTotalCounterNotify
			End Get
			Set(ByVal Value As String)
				myTotalCounterNotify = Value
			End Set
		End Property

		''' <summary>
		''' The nested objects are created with the instance, because Copy and Equals call their
		''' members without checking for Nothing.
		''' </summary>
		Private myMdn As New Parameter.CMdn
		Public Property Mdn() As Parameter.CMdn
			Get
				Return myMdn
			End Get
			Set(ByVal Value As Parameter.CMdn)
				myMdn = Value
			End Set
		End Property

		Private myAuthentication As New Parameter.CMailSendAuthentication
		Public Property Authentication() As Parameter.CMailSendAuthentication
			Get
				Return myAuthentication
			End Get
			Set(ByVal Value As Parameter.CMailSendAuthentication)
				myAuthentication = Value
			End Set
		End Property

		''' <summary>
		''' Defaults to "60", unlike CMailReceive, which starts at "30".
		''' </summary>
		Private myTimeOut As String = SendMode_60sec
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property

		Private myServerLimit As New Parameter.CServerLimit
		Public Property ServerLimit() As Parameter.CServerLimit
			Get
				Return myServerLimit
			End Get
			Set(ByVal Value As Parameter.CServerLimit)
				myServerLimit = Value
			End Set
		End Property

		Private myBinaryDivision As New Parameter.CBinaryDivision
		Public Property BinaryDivision() As Parameter.CBinaryDivision
			Get
				Return myBinaryDivision
			End Get
			Set(ByVal Value As Parameter.CBinaryDivision)
				myBinaryDivision = Value
			End Set
		End Property

#Region " method Copy "

		''' <summary>
		''' Builds a new CMailSend. Strings are copied as references, and all four nested objects go
		''' through their own Copy().
		''' </summary>
		Public Function Copy() As CMailSend
            Dim objClone As New CMailSend
            With objClone
                .Enable = Me.Enable
                .ScanSending = Me.ScanSending
				.ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .From = Me.From
                .ReplyTo = Me.ReplyTo
                .UserSslTsl = Me.UserSslTsl
                .SslTslPortNo = Me.SslTslPortNo
                .StatusNotify = Me.StatusNotify
				.TotalCounterNotify = Me.TotalCounterNotify
				.Mdn = Me.Mdn.Copy()
                .Authentication = Me.Authentication.Copy()
				.TimeOut = Me.TimeOut
                .ServerLimit = Me.ServerLimit.Copy()
                .BinaryDivision = Me.BinaryDivision.Copy()
            End With
            Return objClone
        End Function
#End Region

#Region " Method Equals "
        ''' <summary>
        ''' Ordinal comparison in the same order as Copy, returning False at the first difference.
        ''' It throws NullReferenceException if objInfo is Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailSend) As Boolean
            With objInfo
				If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ScanSending.Equals(.ScanSending) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.From.Equals(.From) Then Return False
                If Not Me.ReplyTo.Equals(.ReplyTo) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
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

#End Region

#Region "Properties for use"
		' XMLIgnore Property IsEnable
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Enable
				Return myEnable
			End Get
			Set(ByVal Value As Boolean)
				' Enable
				myEnable = Value
			End Set
		End Property

		' XMLIgnore Property IsScanSending
		<XmlIgnore()> _
		Public Property IsScanSending() As Boolean
			Get
				' Implicit String-to-Boolean conversion. It throws InvalidCastException if
				' ScanSending holds text such as "On" or "".
				Return myScanSending
			End Get
			Set(ByVal Value As Boolean)
				' Stores "True" or "False".
				myScanSending = Value
			End Set
		End Property

		' XMLIgnore Property IsStatusNotify
		<XmlIgnore()> _
		Public Property IsStatusNotify() As Boolean
			Get
				' Same conversion as IsScanSending, over myStatusNotify.
				Return myStatusNotify
			End Get
			Set(ByVal Value As Boolean)
				myStatusNotify = Value
			End Set
		End Property

		' XMLIgnore Property IsTotalCounterNotify
		<XmlIgnore()> _
		Public Property IsTotalCounterNotify() As Boolean
			Get
				' Same conversion, over myTotalCounterNotify.
				Return myTotalCounterNotify
			End Get
			Set(ByVal Value As Boolean)
				myTotalCounterNotify = Value
			End Set
		End Property

		' XMLIgnore Property IsUserSslTsl
		<XmlIgnore()> _
		Public Property IsUserSslTsl() As Boolean
			Get
				' Same conversion, over myUserSslTsl. Setting it stores "True" or "False".
				Return myUserSslTsl
			End Get
			Set(ByVal Value As Boolean)
				myUserSslTsl = Value
			End Set
		End Property

#End Region
	End Class
End Namespace
