' Holds network administration settings as XML-serializable classes covering mail sending, network
' fax, NTP, Open API, raw ports, single sign-on, SLP and S/MIME certificates. Each class keeps its
' values mostly as strings, and its constructor fills defaults so no string field starts as
' Nothing and each nested Parameter object exists. Copy builds a fresh instance through the
' constructor, assigns each string and calls Copy on each nested object, so the copy shares no
' mutable child with the source. Equals compares the same members one by one and returns False at
' the first mismatch. Boolean wrapper properties marked XmlIgnore translate to and from the stored
' text, so the XML keeps only the string form.
Namespace AdminSetting.Network
	''' <summary>
	''' Serialized under the type name MailSend; flags here are stored as the text "True" or
	''' "False", while encryption, timeout and load-reduction fields hold one of the string
	''' constants declared below.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute("MailSend")> _
	Public Class CMailSend
		''' <summary>
		''' Read back through IsEnable with CBool, so it must hold Boolean or numeric text; "True",
		''' "False", "1" or "0" work, but text such as "On" or "" makes the getter throw
		''' InvalidCastException.
		''' </summary>
		Private myEnable As String
		Private myScanSending As String
		Private myServerAddress As String
		Private myPortNo As String
		Private myFrom As String
		Private myReplyTo As String
		Private myVerificationStrength As Parameter.CVerificationStrength
		''' <summary>
		''' Expected to hold one of the ENCRYPTIONTYPE constants; EnableEncryption derives its value
		''' from this field alone.
		''' </summary>
		Private myEncryptionSetting As String
		Private mySslTslPortNo As String
		Private myStatusNotify As String
		Private myTotalCounterNotify As String
		Private myMdn As Parameter.CMdn
		Private myAuthentication As Parameter.CMailSendAuthentication
		Private myTimeOut As String
		Private mySMTPServerLoadReductionSetting As String
		Private myServerLimit As Parameter.CServerLimit
		Private myBinaryDivision As Parameter.CBinaryDivision


		''' <summary>
		''' Only ENCRYPTIONTYPE_OFF is tested directly; any other text, including the other two
		''' constants or an unknown value, counts as encryption on.
		''' </summary>
		Public Const ENCRYPTIONTYPE_USERSSLTSL As String = "UserSslTsl"
		Public Const ENCRYPTIONTYPE_STARTTLS As String = "StartTls"
		Public Const ENCRYPTIONTYPE_OFF As String = "Off"

		''' <summary>
		''' Timeout choices are whole seconds written as text, from 30 to 300 in steps of 30; the
		''' constructor picks 60.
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
		''' Load-reduction modes for the SMTP server; the constructor picks
		''' ServerSendAfterBinaryDivision, and ServerLimit and BinaryDivision objects are kept and
		''' copied whichever mode is chosen.
		''' </summary>
		Public Const SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision As String = "ServerSendAfterBinaryDivision"
		Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitSendStop As String = "ServerCapacityLimitSendStop"
		Public Const SMTPServerLoadReductionSetting_ServerCapacityLimitDownURL As String = "ServerCapacityLimitDownURL"
		Public Const SMTPServerLoadReductionSetting_ServerAlwaysSendDownURL As String = "ServerAlwaysSendDownURL"
		Public Const SMTPServerLoadReductionSetting_ServerLoadReductionUseNone As String = "ServerLoadReductionUseNone"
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
			Set(ByVal Value As String)
				myReplyTo = Value
			End Set
		End Property
		Public Property VerificationStrength() As Parameter.CVerificationStrength
			Get
				Return myVerificationStrength
			End Get
			Set(ByVal Value As Parameter.CVerificationStrength)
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
		Public Property Mdn() As Parameter.CMdn
			Get
				Return myMdn
			End Get
			Set(ByVal Value As Parameter.CMdn)
				myMdn = Value
			End Set
		End Property
		<System.Xml.Serialization.XmlElement("Authentication")> Public Property Authentication() As Parameter.CMailSendAuthentication
			Get
				Return myAuthentication
			End Get
			Set(ByVal Value As Parameter.CMailSendAuthentication)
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
		Public Property SMTPServerLoadReductionSetting() As String
			Get
				Return mySMTPServerLoadReductionSetting
			End Get
			Set(ByVal Value As String)
				mySMTPServerLoadReductionSetting = Value
			End Set
		End Property
		Public Property ServerLimit() As Parameter.CServerLimit
			Get
				Return myServerLimit
			End Get
			Set(ByVal Value As Parameter.CServerLimit)
				myServerLimit = Value
			End Set
		End Property
		Public Property BinaryDivision() As Parameter.CBinaryDivision
			Get
				Return myBinaryDivision
			End Get
			Set(ByVal Value As Parameter.CBinaryDivision)
				myBinaryDivision = Value
			End Set
		End Property

		''' <summary>
		''' Every field gets a value here because Copy and Equals call Copy or Equals on each member
		''' with no Nothing check; a member later set to Nothing makes those calls throw
		''' NullReferenceException.
		''' </summary>
		Public Sub New()
			myEnable = "False"
			' CStr(False) yields "False", the same text as the literal used for myEnable, so all
			' four flags start with matching spelling.
			myScanSending = CStr(False)
			myServerAddress = ""
			myPortNo = ""
			myFrom = ""
			myReplyTo = ""
			myVerificationStrength = New Parameter.CVerificationStrength()
			myEncryptionSetting = ENCRYPTIONTYPE_OFF
			mySslTslPortNo = ""
			myStatusNotify = CStr(False)
			myTotalCounterNotify = CStr(False)
			myMdn = New Parameter.CMdn()
			myAuthentication = New Parameter.CMailSendAuthentication()
			myTimeOut = SendMode_60sec
			mySMTPServerLoadReductionSetting = SMTPServerLoadReductionSetting_ServerSendAfterBinaryDivision
			myServerLimit = New Parameter.CServerLimit()
			myBinaryDivision = New Parameter.CBinaryDivision()
		End Sub

		''' <summary>
		''' Strings are assigned directly, which is enough because .NET strings are immutable; the
		''' five Parameter objects are duplicated through their own Copy so edits on the copy do not
		''' reach this instance.
		''' </summary>
		Public Function Copy() As CMailSend
			Dim tmp As New CMailSend()
			With tmp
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
				.SMTPServerLoadReductionSetting = SMTPServerLoadReductionSetting
				.ServerLimit = ServerLimit.Copy()
				.BinaryDivision = BinaryDivision.Copy()
			End With
			Return tmp
		End Function

		''' <summary>
		''' objInfo must not be Nothing, since the With block reads its members at once; comparison
		''' is ordinal and case-sensitive, so "false" and "False" differ even though IsEnable reads
		''' both as False.
		''' </summary>
		Public Function Equals(ByVal objInfo As CMailSend) As Boolean
			Equals = False

			With objInfo
				If Enable.Equals(.Enable) = False Then Exit Function
				If ScanSending.Equals(.ScanSending) = False Then Exit Function
				If ServerAddress.Equals(.ServerAddress) = False Then Exit Function
				If PortNo.Equals(.PortNo) = False Then Exit Function
				If From.Equals(.From) = False Then Exit Function
				If ReplyTo.Equals(.ReplyTo) = False Then Exit Function
				If VerificationStrength.Equals(.VerificationStrength) = False Then Exit Function
				If EncryptionSetting.Equals(.EncryptionSetting) = False Then Exit Function
				If SslTslPortNo.Equals(.SslTslPortNo) = False Then Exit Function
				If StatusNotify.Equals(.StatusNotify) = False Then Exit Function
				If TotalCounterNotify.Equals(.TotalCounterNotify) = False Then Exit Function
				If Mdn.Equals(.Mdn) = False Then Exit Function
				If Authentication.Equals(.Authentication) = False Then Exit Function
				If TimeOut.Equals(.TimeOut) = False Then Exit Function
				If SMTPServerLoadReductionSetting.Equals(.SMTPServerLoadReductionSetting) = False Then Exit Function
				If ServerLimit.Equals(.ServerLimit) = False Then Exit Function
				If BinaryDivision.Equals(.BinaryDivision) = False Then Exit Function
			End With

			Equals = True

		End Function
		''' <summary>
		''' Hidden from XML so only the string Enable is written; the setter stores CStr(Value),
		''' which gives "True" or "False" and keeps the field readable by CBool.
		''' </summary>
		<Xml.Serialization.XmlIgnore()>
		Public Property IsEnable() As Boolean
			Get
				Return CBool(myEnable)
			End Get
			Set(ByVal Value As Boolean)
				myEnable = CStr(Value)
			End Set
		End Property
		''' <summary>
		''' Same conversion as IsEnable, applied to the scan-sending flag; the getter throws on text
		''' CBool cannot parse.
		''' </summary>
		<Xml.Serialization.XmlIgnore()>
		Public Property IsScanSending() As Boolean
			Get
				Return CBool(myScanSending)
			End Get
			Set(ByVal Value As Boolean)
				myScanSending = CStr(Value)
			End Set
		End Property

		<Xml.Serialization.XmlIgnore()>
		Public Property IsStatusNotify() As Boolean
			Get
				Return CBool(myStatusNotify)
			End Get

			Set(ByVal Value As Boolean)
				myStatusNotify = CStr(Value)
			End Set
		End Property
		<Xml.Serialization.XmlIgnore()>
		Public Property IsTotalCounterNotify() As Boolean
			Get
				Return CBool(myTotalCounterNotify)
			End Get

			Set(ByVal Value As Boolean)
				myTotalCounterNotify = CStr(Value)
			End Set
		End Property


		''' <summary>
		''' Without XmlIgnore this property is also serialized; it follows EncryptionSetting in
		''' declaration order, so on reading XML back False only re-sets Off and True leaves the
		''' stored type alone.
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
				' Setting True changes nothing, because the code cannot know which encryption type
				' to choose; callers must set EncryptionSetting to UserSslTsl or StartTls to turn
				' encryption on.
				If Value = False Then
					myEncryptionSetting = ENCRYPTIONTYPE_OFF
				End If
			End Set
		End Property

	End Class
	''' <summary>
	''' Serialized as NetworkFax; it only groups one SMTP send object and one SMTP receive object,
	''' and Copy and Equals delegate entirely to those two.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute("NetworkFax")> _
	Public Class CNetworkFax
		Private mySmtpSend As Parameter.CSmtpSend
		Public Property SmtpSend() As Parameter.CSmtpSend
			Get
				Return Me.mySmtpSend
			End Get
			Set(ByVal Value As Parameter.CSmtpSend)
				mySmtpSend = Value
			End Set
		End Property
		Private mySmtpReceive As Parameter.CSmtpReceive
		Public Property SmtpReceive() As Parameter.CSmtpReceive
			Get
				Return Me.mySmtpReceive
			End Get
			Set(ByVal Value As Parameter.CSmtpReceive)
				mySmtpReceive = Value
			End Set
		End Property
		''' <summary>
		''' Both children are created here so Copy and Equals can call into them without checks.
		''' </summary>
		Public Sub New()
			mySmtpSend = New Parameter.CSmtpSend()
			mySmtpReceive = New Parameter.CSmtpReceive()
		End Sub

		Public Function Copy() As CNetworkFax
			Dim tmp As New CNetworkFax()
			With tmp
				.SmtpSend = SmtpSend.Copy()
				.SmtpReceive = SmtpReceive.Copy()
			End With
			Return tmp
		End Function

		''' <summary>
		''' Returns True only when both the send and the receive settings report equal; objInfo and
		''' both of its children must be non-Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean
			Equals = False

			With objInfo
				If Me.SmtpSend.Equals(.SmtpSend) = False Then Exit Function
				If Me.SmtpReceive.Equals(.SmtpReceive) = False Then Exit Function
			End With

			Equals = True

		End Function

	End Class
	''' <summary>
	''' Serialized as Ntp; Enable uses "True"/"False" text read by CBool, while the IPv6 auto-obtain
	''' and auto-time flags use the On/Off constants, so the two styles must not be mixed.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute("Ntp")> _
	Public Class CNtp
		Private myEnable As String
		Private myIpv6ServerAddressAutoObtain As String
		Private myServerAddress As String
		Private myPortNo As String
		Private myAutoTimeSetting As String
		Private myPollingTime As String

		''' <summary>
		''' Case-sensitive On/Off text used by the two On/Off wrapper properties; any value other
		''' than exactly "On" reads as off.
		''' </summary>
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property Ipv6ServerAddressAutoObtain() As String
			Get
				Return myIpv6ServerAddressAutoObtain
			End Get
			Set(ByVal Value As String)
				myIpv6ServerAddressAutoObtain = Value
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
		Public Property AutoTimeSetting() As String
			Get
				Return myAutoTimeSetting
			End Get
			Set(ByVal Value As String)
				myAutoTimeSetting = Value
			End Set
		End Property
		Public Property PollingTime() As String
			Get
				Return myPollingTime
			End Get
			Set(ByVal Value As String)
				myPollingTime = Value
			End Set
		End Property

		Public Sub New()
			' Enable starts as "False" to suit CBool in IsEnable, unlike the two On/Off flags that
			' start as COMMON_OFF.
			myEnable = "False"
			myIpv6ServerAddressAutoObtain = COMMON_OFF
			myServerAddress = ""
			myPortNo = ""
			myAutoTimeSetting = COMMON_OFF
			myPollingTime = ""
		End Sub

		Public Function Copy() As CNtp
			Dim tmp As New CNtp()
			With tmp
				.Enable = Enable
				.Ipv6ServerAddressAutoObtain = Ipv6ServerAddressAutoObtain
				.ServerAddress = ServerAddress
				.PortNo = PortNo
				.AutoTimeSetting = AutoTimeSetting
				.PollingTime = PollingTime
			End With
			Return tmp
		End Function

		''' <summary>
		''' Field-by-field ordinal comparison; an empty flag and "Off" count as different here until
		''' IsAutoTimeSetting or IsIpv6ServerAddressAutoObtain is read, because only those getters
		''' rewrite empty values.
		''' </summary>
		Public Function Equals(ByVal objInfo As CNtp) As Boolean
			Equals = False

			With objInfo
				If Enable.Equals(.Enable) = False Then Exit Function
				If Ipv6ServerAddressAutoObtain.Equals(objInfo.Ipv6ServerAddressAutoObtain) = False Then Exit Function
				If ServerAddress.Equals(.ServerAddress) = False Then Exit Function
				If PortNo.Equals(.PortNo) = False Then Exit Function
				If AutoTimeSetting.Equals(.AutoTimeSetting) = False Then Exit Function
				If PollingTime.Equals(.PollingTime) = False Then Exit Function
			End With

			Equals = True

		End Function

		<Xml.Serialization.XmlIgnore()>
		Public Property IsEnable() As Boolean
			Get
				Return CBool(myEnable)
			End Get
			Set(ByVal Value As Boolean)
				myEnable = CStr(Value)
			End Set
		End Property
		''' <summary>
		''' Hidden from XML; maps the On/Off text in AutoTimeSetting to a Boolean.
		''' </summary>
		<Xml.Serialization.XmlIgnore()>
		Public Property IsAutoTimeSetting() As Boolean
			Get
				' Reading has a side effect: a Nothing or empty field is rewritten to "Off" before
				' testing, so later Equals or serialization sees "Off" instead of the empty value.
				If myAutoTimeSetting Is Nothing OrElse myAutoTimeSetting.Length = 0 Then myAutoTimeSetting = COMMON_OFF

				' String.Equals is ordinal, so "on" or "ON" returns False; only the exact
				' COMMON_ON text gives True.
				If myAutoTimeSetting.Equals(COMMON_ON) = True Then
					Return True
				Else
					Return False
				End If
			End Get

			Set(ByVal Value As Boolean)
				If Value = True Then
					myAutoTimeSetting = COMMON_ON
				Else
					myAutoTimeSetting = COMMON_OFF
				End If
			End Set
		End Property

		<Xml.Serialization.XmlIgnore()>
		Public Property IsIpv6ServerAddressAutoObtain() As Boolean
			Get
				' Same normalization as IsAutoTimeSetting; an empty or Nothing field becomes "Off"
				' on read and stays that way.
				If myIpv6ServerAddressAutoObtain Is Nothing OrElse myIpv6ServerAddressAutoObtain.Length = 0 Then myIpv6ServerAddressAutoObtain = COMMON_OFF

				If myIpv6ServerAddressAutoObtain.Equals(COMMON_ON) = True Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					myIpv6ServerAddressAutoObtain = COMMON_ON
				Else
					myIpv6ServerAddressAutoObtain = COMMON_OFF
				End If
			End Set
		End Property

	End Class

	''' <summary>
	''' Serialized as OpenApi; holds the Open API enable flag as "True"/"False" text, the plain and
	''' SSL port numbers, credentials, and the SSL mode chosen from the OpenApiSsl constants.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute("OpenApi")> _
	Public Class COpenAPISetting
		Private myOpenApiEnable As String
		Private myPortNo As String
		Private myUserName As String
		Private myPassword As String
		''' <summary>
		''' Kept apart from myOpenApiSsl and starting empty; neither field is derived from the other
		''' in this class.
		''' </summary>
		Private mySsl As String
		Private myVerificationStrength As Parameter.CVerificationStrength
		Private myOpenApiSsl As String
		Private mySslPortNo As String

		''' <summary>
		''' SSL modes for the Open API; the constructor starts at Off, and the class does not check
		''' that OpenApiSsl holds one of these three values.
		''' </summary>
		Public Const OpenApiSsl_Off As String = "Off"
		Public Const OpenApiSsl_SslOnly As String = "SslOnly"
		Public Const OpenApiSsl_SslBoth As String = "SslBoth"
		Public Property OpenApiEnable() As String
			Get
				Return myOpenApiEnable
			End Get
			Set(ByVal Value As String)
				myOpenApiEnable = Value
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
		Public Property UserName() As String
			Get
				Return myUserName
			End Get
			Set(ByVal Value As String)
				myUserName = Value
			End Set
		End Property
		Public Property Password() As String
			Get
				Return myPassword
			End Get
			Set(ByVal Value As String)
				myPassword = Value
			End Set
		End Property
		Public Property Ssl() As String
			Get
				Return mySsl
			End Get
			Set(ByVal Value As String)
				mySsl = Value
			End Set
		End Property
		Public Property VerificationStrength() As Parameter.CVerificationStrength
			Get
				Return myVerificationStrength
			End Get
			Set(ByVal Value As Parameter.CVerificationStrength)
				myVerificationStrength = Value
			End Set
		End Property

		Public Property OpenApiSsl() As String
			Get
				Return myOpenApiSsl
			End Get
			Set(ByVal Value As String)
				myOpenApiSsl = Value
			End Set
		End Property
		Public Property SslPortNo() As String
			Get
				Return mySslPortNo
			End Get
			Set(ByVal Value As String)
				mySslPortNo = Value
			End Set
		End Property
		''' <summary>
		''' Every string starts non-Nothing, which Equals needs because it calls Equals on each
		''' field of this instance.
		''' </summary>
		Public Sub New()
			myOpenApiEnable = "False"
			myPortNo = ""
			myUserName = ""
			myPassword = ""
			mySsl = ""
			myVerificationStrength = New Parameter.CVerificationStrength()
			myOpenApiSsl = OpenApiSsl_Off
			mySslPortNo = ""
		End Sub

		''' <summary>
		''' Password is copied as its string value, like every other text field; only
		''' VerificationStrength is deep-copied.
		''' </summary>
		Public Function Copy() As COpenAPISetting
			Dim tmp As New COpenAPISetting()
			With tmp
				.OpenApiEnable = OpenApiEnable
				.PortNo = PortNo
				.UserName = UserName
				.Password = Password
				.Ssl = Ssl
				.VerificationStrength = VerificationStrength.Copy()
				.OpenApiSsl = OpenApiSsl
				.SslPortNo = SslPortNo
			End With
			Return tmp
		End Function

		''' <summary>
		''' Compares all eight members, in a different order than Copy assigns them, stopping at the
		''' first unequal one; objInfo must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As COpenAPISetting) As Boolean
			Equals = False

			With objInfo
				If OpenApiEnable.Equals(.OpenApiEnable) = False Then Exit Function
				If PortNo.Equals(.PortNo) = False Then Exit Function
				If UserName.Equals(.UserName) = False Then Exit Function
				If Password.Equals(.Password) = False Then Exit Function
				If VerificationStrength.Equals(.VerificationStrength) = False Then Exit Function
				If OpenApiSsl.Equals(.OpenApiSsl) = False Then Exit Function
				If Ssl.Equals(.Ssl) = False Then Exit Function
				If SslPortNo.Equals(.SslPortNo) = False Then Exit Function
			End With
			Equals = True
		End Function
	End Class

    ''' <summary>
    ''' Serialized as RawPort; wraps one list of port settings and adds lookup by each setting's
    ''' Index text.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute("RawPort")>
    Public Class CRawPort
        Private myPortSettingList As Parameter.CPortSettingList
        ''' <summary>
        ''' The bound of six port settings is published as a constant; nothing in this class limits
        ''' the list to that count.
        ''' </summary>
        Public Const PortSettingList_MAX As Integer = 6

        ''' <summary>
        ''' Written to XML as PortInfoList rather than the property name, so renaming the property
        ''' does not change the stored element.
        ''' </summary>
        <Xml.Serialization.XmlElementAttribute("PortInfoList")> _
        Public Property PortSettingList As Parameter.CPortSettingList
            Get
                Return myPortSettingList
            End Get
            Set(ByVal value As Parameter.CPortSettingList)
                myPortSettingList = value
            End Set
        End Property
        ''' <summary>
        ''' The list is created empty here, so GetItemByIndex on a new instance loops zero times and
        ''' returns Nothing.
        ''' </summary>
        Public Sub New()
            myPortSettingList = New Parameter.CPortSettingList()
        End Sub

        Public Function Copy() As CRawPort
            Dim tmp As New CRawPort()
            With tmp
                .PortSettingList = PortSettingList.Copy()
            End With
            Return tmp
        End Function

        Public Function Equals(ByVal objInfo As CRawPort) As Boolean
            Equals = False

            With objInfo
                If PortSettingList.Equals(.PortSettingList) = False Then Exit Function
            End With

            Equals = True

        End Function

        ''' <summary>
        ''' retrieve port setting by index.
        ''' case Not exist, return Nothing.
        ''' </summary>
        ''' <param name="_Index">port setting index</param>
        ''' <returns>port setting</returns>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting
            ' Linear scan from position 0; with duplicate Index values the first match wins, for
            ' example Index values "1", "2", "2" with _Index "2" return the item at position 1.
            For i As Integer = 0 To myPortSettingList.Count - 1
                If myPortSettingList.Item(i).Index = _Index Then
                    Return myPortSettingList.Item(i)
                End If
            Next

            ' Reached when the list is empty or no Index equals _Index, so callers must check for
            ' Nothing before using the result.
            Return Nothing
        End Function

    End Class

    ''' <summary>
    ''' Serialized as SingleSignOnDomain; unlike CMailSend and CNtp, Enable here holds On/Off text
    ''' and starts empty rather than "False".
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute("SingleSignOnDomain")> _
    Public Class CSingleSignOnDomain
        Private myEnable As String
        Private myHostName As String
        Private myActiveDirectoryDomainName As String
        Private myActiveDirectoryAdminAccount As String
        Private myActiveDirectoryAdminPassword As String
        Private myTimeOut As String

        Public Sub New()
            ' Starts as an empty string, so a new instance differs from one whose Enable is "Off"
            ' until IsEnable is read and rewrites the field.
            myEnable = ""
            myHostName = ""
            myActiveDirectoryDomainName = ""
            myActiveDirectoryAdminAccount = ""
            myActiveDirectoryAdminPassword = ""
            ' Timeout default is the text "120"; all other fields start empty.
            myTimeOut = "120"
        End Sub

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property HostName() As String
            Get
                Return myHostName
            End Get
            Set(ByVal Value As String)
                myHostName = Value
            End Set
        End Property
        Public Property ActiveDirectoryDomainName() As String
            Get
                Return myActiveDirectoryDomainName
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomainName = Value
            End Set
        End Property
        Public Property ActiveDirectoryAdminAccount() As String
            Get
                Return myActiveDirectoryAdminAccount
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryAdminAccount = Value
            End Set
        End Property
        Public Property ActiveDirectoryAdminPassword() As String
            Get
                Return myActiveDirectoryAdminPassword
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryAdminPassword = Value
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

        Public Function Copy() As CSingleSignOnDomain
            Dim tmp As New CSingleSignOnDomain()
            With tmp
                .Enable = Enable
                .HostName = HostName
                .ActiveDirectoryDomainName = ActiveDirectoryDomainName
                .ActiveDirectoryAdminAccount = ActiveDirectoryAdminAccount
                .ActiveDirectoryAdminPassword = ActiveDirectoryAdminPassword
                .TimeOut = TimeOut
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' Ordinal comparison of all six strings, including the administrator password; objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSingleSignOnDomain) As Boolean
            Equals = False

            With objInfo
                If Enable.Equals(.Enable) = False Then Exit Function
                If HostName.Equals(.HostName) = False Then Exit Function
                If ActiveDirectoryDomainName.Equals(.ActiveDirectoryDomainName) = False Then Exit Function
                If ActiveDirectoryAdminAccount.Equals(.ActiveDirectoryAdminAccount) = False Then Exit Function
                If ActiveDirectoryAdminPassword.Equals(.ActiveDirectoryAdminPassword) = False Then Exit Function
                If TimeOut.Equals(.TimeOut) = False Then Exit Function
            End With
            Equals = True
        End Function

        <Xml.Serialization.XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' Reading has a side effect: an empty or Nothing Enable is stored as "Off", so
                ' Equals against an "Off" instance succeeds after this getter runs.
                If String.IsNullOrEmpty(myEnable) Then
                    myEnable = COMMON_OFF
                End If

                ' Only the exact text "On" counts as enabled; any other stored value, such as
                ' "True", reads as False.
                If myEnable.Equals(COMMON_ON) = True Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Serialized as SingleSignOnService; a thin holder of one security-context list whose Copy and
    ''' Equals defer to that list.
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute("SingleSignOnService")> _
    Public Class CSingleSignOnService
        Private mySecurityContextList As Parameter.CSecurityContextList
        Public Property SecurityContextList As Parameter.CSecurityContextList
            Get
                Return mySecurityContextList
            End Get
            Set(ByVal value As Parameter.CSecurityContextList)
                mySecurityContextList = value
            End Set
        End Property

        Public Sub New()
            mySecurityContextList = New Parameter.CSecurityContextList()
        End Sub
        Public Function Copy() As CSingleSignOnService
            Dim tmp As New CSingleSignOnService()
            With tmp
                .SecurityContextList = SecurityContextList.Copy()
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' Result depends solely on the list's own Equals; objInfo and both lists must be
        ''' non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSingleSignOnService) As Boolean
            Equals = False
            With objInfo
                If Me.SecurityContextList.Equals(objInfo.SecurityContextList) = False Then Exit Function
            End With
            Equals = True
        End Function

    End Class

    ''' <summary>
    ''' Serialized as Slp; all six values are plain strings, and Enable starts as "False" while the
    ''' other five start empty.
    ''' </summary>
    <Xml.Serialization.XmlTypeAttribute("Slp")> _
    Public Class CSlp
        Private myEnable As String
        Private myPortNo As String
        Private myMtu As String
        Private myTtl As String
        Private myBroadcast As String
        Private myMulticast As String

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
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
        Public Property Mtu() As String
            Get
                Return myMtu
            End Get
            Set(ByVal Value As String)
                myMtu = Value
            End Set
        End Property
        Public Property Ttl() As String
            Get
                Return myTtl
            End Get
            Set(ByVal Value As String)
                myTtl = Value
            End Set
        End Property
        Public Property Broadcast() As String
            Get
                Return myBroadcast
            End Get
            Set(ByVal Value As String)
                myBroadcast = Value
            End Set
        End Property
        Public Property Multicast() As String
            Get
                Return myMulticast
            End Get
            Set(ByVal Value As String)
                myMulticast = Value
            End Set
        End Property

        Public Sub New()
            myEnable = "False"
            myPortNo = ""
            myMtu = ""
            myTtl = ""
            myBroadcast = ""
            myMulticast = ""
        End Sub

        Public Function Copy() As CSlp
            Dim tmp As New CSlp()
            With tmp
                .Enable = Enable
                .PortNo = PortNo
                .Mtu = Mtu
                .Ttl = Ttl
                .Broadcast = Broadcast
                .Multicast = Multicast
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' Returns False at the first differing field and True after all six match; objInfo and
        ''' every field of this instance must be non-Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSlp) As Boolean

            Equals = False

            With objInfo
                If Enable.Equals(.Enable) = False Then Exit Function
                If PortNo.Equals(.PortNo) = False Then Exit Function
                If Mtu.Equals(.Mtu) = False Then Exit Function
                If Ttl.Equals(.Ttl) = False Then Exit Function
                If Broadcast.Equals(.Broadcast) = False Then Exit Function
                If Multicast.Equals(.Multicast) = False Then Exit Function
            End With
            Return True
        End Function


    End Class

	''' <summary>
	''' XmlType sets only the namespace, so the XML type name stays the class name CSMime rather
	''' than a shorter alias as in the classes above.
	''' </summary>
	<Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV67.Device.AdminSetting.Network")> _
	Public Class CSMime
		Private myAddressType As String
		Private myAddressNo As String
		''' <summary>
		''' CertSize and CertData are independent strings; nothing here checks that the size text
		''' matches the length of the certificate data.
		''' </summary>
		Private myCertSize As String
		Private myCertData As String

		Public Property AddressType() As String
			Get
				Return myAddressType
			End Get
			Set(ByVal Value As String)
				myAddressType = Value
			End Set
		End Property
		Public Property AddressNo() As String
			Get
				Return myAddressNo
			End Get
			Set(ByVal Value As String)
				myAddressNo = Value
			End Set
		End Property
		Public Property CertSize() As String
			Get
				Return myCertSize
			End Get
			Set(ByVal Value As String)
				myCertSize = Value
			End Set
		End Property
		Public Property CertData() As String
			Get
				Return myCertData
			End Get
			Set(ByVal Value As String)
				myCertData = Value
			End Set
		End Property

		Public Sub New()
			myAddressType = ""
			myAddressNo = ""
			myCertSize = ""
			myCertData = ""
		End Sub

		''' <summary>
		''' All four members are strings, so assigning them gives a copy independent of this
		''' instance.
		''' </summary>
		Public Function Copy() As CSMime
			Dim tmp As New CSMime()
			With tmp
				.AddressType = AddressType
				.AddressNo = AddressNo
				.CertSize = CertSize
				.CertData = CertData
			End With
			Return tmp
		End Function

		''' <summary>
		''' Compares the address type, address number, certificate size and certificate data in that
		''' order with ordinal string equality; objInfo must not be Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CSMime) As Boolean

			Equals = False
			With objInfo
				If AddressType.Equals(.AddressType) = False Then Exit Function
				If AddressNo.Equals(.AddressNo) = False Then Exit Function
				If CertSize.Equals(.CertSize) = False Then Exit Function
				If CertData.Equals(.CertData) = False Then Exit Function
			End With
			Return True
		End Function

	End Class
End Namespace
