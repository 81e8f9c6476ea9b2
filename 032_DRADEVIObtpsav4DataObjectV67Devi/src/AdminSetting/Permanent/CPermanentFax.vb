' Holds the persistent fax settings as one XML-serializable record, written under the type name
' "Fax". It is built from many setting objects from the Parameter namespace plus three On/Off
' strings. Every object field starts as a new instance and each string starts as "Off", so a newly
' constructed record has no Nothing members. Because XmlSerializer creates the object through its
' parameterless constructor, elements missing from the XML keep these defaults. Copy builds a new
' record from each member's own Copy result, and Equals compares member by member, stopping at the
' first difference. The Boolean properties marked XmlIgnore turn the On/Off strings into Booleans
' for callers, so only the string form reaches the XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
	<System.Xml.Serialization.XmlType(TypeName := "Fax")> _
	Public Class CPermanentFax
        ''' <summary>
        ''' Each setting object is created here so its getter does not return Nothing unless a
        ''' caller assigns Nothing. Copy and Equals call methods on every one of these objects and
        ''' depend on that.
        ''' </summary>
        Private myFaxID As Parameter.CFaxID = New Parameter.CFaxID()
        Private myInformation As Parameter.CInformation = New Parameter.CInformation()
        Private myCircuitParameter As Parameter.CCircuitParameter = New Parameter.CCircuitParameter()
        Private mySendReceiveMode As Parameter.CSendReceiveMode = New Parameter.CSendReceiveMode()
        Private myPbx As Parameter.CPbx = New Parameter.CPbx()
        Private myReport As Parameter.CFaxPermanentReport = New Parameter.CFaxPermanentReport()
        Private myFunction As Parameter.CFaxPermanentFunction = New Parameter.CFaxPermanentFunction()
        Private myForwarding As Parameter.CForwarding = New Parameter.CForwarding()
        Private myDialIn As Parameter.CDialIn = New Parameter.CDialIn()
        Private myRemoteOn As Parameter.CRemoteOn = New Parameter.CRemoteOn()
        Private myMemoryReceive As Parameter.CMemoryReceive = New Parameter.CMemoryReceive()
        Private myResend As Parameter.CResend = New Parameter.CResend()
        Private myCloseReceive As Parameter.CCloseReceive = New Parameter.CCloseReceive()
        Private myMultiLinesSetting As Parameter.CMultiLinesSetting = New Parameter.CMultiLinesSetting()
        Private myNightTime As Parameter.CNightTime = New Parameter.CNightTime()
        Private myFaxSender As Parameter.CFaxSender = New Parameter.CFaxSender()
        Private myPCFaxSendSetting As Parameter.CPCFaxSendSetting = New Parameter.CPCFaxSendSetting()
        ''' <summary>
        ''' Holds the text "On" or "Off", which IsFaxSendCircuitSetting reads and writes as a
        ''' Boolean. COMMON_OFF is a constant, so using it before its declaration below is allowed.
        ''' </summary>
        Private myFaxSendCircuitSetting As String = COMMON_OFF
        Private myPCFaxSetting As Parameter.CPCFaxSetting = New Parameter.CPCFaxSetting()
        Private myReceiveInfoApportion As String = COMMON_OFF
        ''' <summary>
        ''' Has no initializer. The constructor sets it to "Off", giving the same starting value as
        ''' ReceiveInfoApportion.
        ''' </summary>
        Private mySenderInfoApportion As String
        ''' <summary>
        ''' A second forwarding block of the same type as Forwarding. It is stored, copied and
        ''' compared separately from the first.
        ''' </summary>
        Private myForwarding2 As Parameter.CForwarding = New Parameter.CForwarding()
        ''' <summary>
        ''' A second PC fax setting of the same type as PCFaxSetting, handled separately from it in
        ''' Copy and Equals.
        ''' </summary>
        Private myPCFaxSetting2 As Parameter.CPCFaxSetting = New Parameter.CPCFaxSetting()
        Private myFaxImageQualitySetting As Parameter.CFaxImageQualitySetting = New Parameter.CFaxImageQualitySetting()

        ''' <summary>
        ''' The Boolean wrappers below treat only the exact, case-sensitive text "On" as enabled;
        ''' any other text reads as False.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property FaxID() As Parameter.CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal value As Parameter.CFaxID)
                myFaxID = value
            End Set
        End Property

        Public Property Information() As Parameter.CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal value As Parameter.CInformation)
                myInformation = value
            End Set
        End Property

        Public Property CircuitParameter() As Parameter.CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal value As Parameter.CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        Public Property SendReceiveMode() As Parameter.CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal value As Parameter.CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        Public Property Pbx() As Parameter.CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal value As Parameter.CPbx)
                myPbx = value
            End Set
        End Property

        Public Property Report() As Parameter.CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As Parameter.CFaxPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as an element named "Function" instead of the property name FunctionInfo. XML
        ''' written or read for this class therefore uses "Function".
        ''' </summary>
        <XmlElement(ElementName := "Function")> _
        Public Property FunctionInfo() As Parameter.CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal value As Parameter.CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property

        Public Property Forwarding() As Parameter.CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal value As Parameter.CForwarding)
                myForwarding = value
            End Set
        End Property

        Public Property DialIn() As Parameter.CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal value As Parameter.CDialIn)
                myDialIn = value
            End Set
        End Property

        Public Property RemoteOn() As Parameter.CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal value As Parameter.CRemoteOn)
                myRemoteOn = value
            End Set
        End Property

        Public Property MemoryReceive() As Parameter.CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal value As Parameter.CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property

        Public Property Resend() As Parameter.CResend
            Get
                Return myResend
            End Get
            Set(ByVal value As Parameter.CResend)
                myResend = value
            End Set
        End Property

        Public Property CloseReceive() As Parameter.CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal value As Parameter.CCloseReceive)
                myCloseReceive = value
            End Set
        End Property

        Public Property MultiLinesSetting() As Parameter.CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal value As Parameter.CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        Public Property NightTime() As Parameter.CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal value As Parameter.CNightTime)
                myNightTime = value
            End Set
        End Property

        Public Property FaxSender() As Parameter.CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal value As Parameter.CFaxSender)
                myFaxSender = value
            End Set
        End Property

        Public Property PCFaxSendSetting() As Parameter.CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal value As Parameter.CPCFaxSendSetting)
                myPCFaxSendSetting = value
            End Set
        End Property

        ''' <summary>
        ''' The stored text is not checked, so any string is kept and serialized as is. Only "On"
        ''' makes IsFaxSendCircuitSetting return True.
        ''' </summary>
        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(ByVal value As String)
                myFaxSendCircuitSetting = value
            End Set
        End Property

        Public Property PCFaxSetting() As Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal value As Parameter.CPCFaxSetting)
                myPCFaxSetting = value
            End Set
        End Property

        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal value As String)
                myReceiveInfoApportion = value
            End Set
        End Property

        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal value As String)
                mySenderInfoApportion = value
            End Set
        End Property

        Public Property Forwarding2() As Parameter.CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal value As Parameter.CForwarding)
                myForwarding2 = value
            End Set
        End Property

        Public Property PCFaxSetting2() As Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal value As Parameter.CPCFaxSetting)
                myPCFaxSetting2 = value
            End Set
        End Property

        Public Property FaxImageQualitySetting() As Parameter.CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal value As Parameter.CFaxImageQualitySetting)
                myFaxImageQualitySetting = value
            End Set
        End Property

        ''' <summary>
        ''' Runs after the field initializers, so every field, SenderInfoApportion included, is set
        ''' before a caller or XmlSerializer fills in values.
        ''' </summary>
        Public Sub New()
            mySenderInfoApportion = COMMON_OFF
        End Sub

		''' <summary>
		''' Each setting object is duplicated through its own Copy, so the result holds new
		''' sub-objects instead of this record's references. The three strings are assigned
		''' directly, which is enough because .NET strings are immutable. If a member is Nothing,
		''' calling Copy on it raises NullReferenceException.
		''' </summary>
		Public Function Copy() As CPermanentFax
			Dim objCopy As CPermanentFax = New CPermanentFax()

			With objCopy
                .FaxID = FaxID.Copy()
                .Information = Information.Copy()
                .CircuitParameter = CircuitParameter.Copy()
                .SendReceiveMode = SendReceiveMode.Copy()
                .Pbx = Pbx.Copy()
                .Report = Report.Copy()
                .FunctionInfo = FunctionInfo.Copy()
                .Forwarding = Forwarding.Copy()
                .DialIn = DialIn.Copy()
                .RemoteOn = RemoteOn.Copy()
                .MemoryReceive = MemoryReceive.Copy()
                .Resend = Resend.Copy()
                .CloseReceive = CloseReceive.Copy()
                .MultiLinesSetting = MultiLinesSetting.Copy()
                .NightTime = NightTime.Copy()
                .FaxSender = FaxSender.Copy()
                .PCFaxSendSetting = PCFaxSendSetting.Copy()
                .FaxSendCircuitSetting = FaxSendCircuitSetting
                .PCFaxSetting = PCFaxSetting.Copy()
                .ReceiveInfoApportion = ReceiveInfoApportion
                .Forwarding2 = Forwarding2.Copy()
                .PCFaxSetting2 = PCFaxSetting2.Copy()
                .FaxImageQualitySetting = FaxImageQualitySetting.Copy()
                .SenderInfoApportion = SenderInfoApportion
			End With

			Return objCopy
		End Function

		''' <summary>
		''' Compares each member with its counterpart through that member's own Equals, in the order
		''' below, and returns False at the first mismatch. objInfo and every member on this side
		''' must be non-Nothing, or a NullReferenceException is raised. It is an Overloads, not an
		''' Overrides, so it is chosen only when the argument is typed CPermanentFax; a call through
		''' Object still uses reference equality.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
			With objInfo
                If Not (FaxID.Equals(.FaxID)) Then Return False
                If Not (Information.Equals(.Information)) Then Return False
                If Not (CircuitParameter.Equals(.CircuitParameter)) Then Return False
                If Not (SendReceiveMode.Equals(.SendReceiveMode)) Then Return False
                If Not (Pbx.Equals(.Pbx)) Then Return False
                If Not (Report.Equals(.Report)) Then Return False
                If Not (FunctionInfo.Equals(.FunctionInfo)) Then Return False
                If Not (Forwarding.Equals(.Forwarding)) Then Return False
                If Not (DialIn.Equals(.DialIn)) Then Return False
                If Not (RemoteOn.Equals(.RemoteOn)) Then Return False
                If Not (MemoryReceive.Equals(.MemoryReceive)) Then Return False
                If Not (Resend.Equals(.Resend)) Then Return False
                If Not (CloseReceive.Equals(.CloseReceive)) Then Return False
                If Not (MultiLinesSetting.Equals(.MultiLinesSetting)) Then Return False
                If Not (NightTime.Equals(.NightTime)) Then Return False
                If Not (FaxSender.Equals(.FaxSender)) Then Return False
                If Not (PCFaxSendSetting.Equals(.PCFaxSendSetting)) Then Return False
                ' String comparison here is ordinal and case-sensitive, so "On" and "on" count as
                ' different even though both mean something only to the wrappers below.
                If Not (FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting)) Then Return False
                If Not (PCFaxSetting.Equals(.PCFaxSetting)) Then Return False
                If Not (ReceiveInfoApportion.Equals(.ReceiveInfoApportion)) Then Return False
                If Not (Forwarding2.Equals(.Forwarding2)) Then Return False
                If Not (PCFaxSetting2.Equals(.PCFaxSetting2)) Then Return False
                If Not (FaxImageQualitySetting.Equals(.FaxImageQualitySetting)) Then Return False
                If Not (SenderInfoApportion.Equals(.SenderInfoApportion)) Then Return False
			End With

			Return True
		End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML; only the ReceiveInfoApportion string
        ''' is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing or empty text reads as False and the field is left unchanged.
                ' IsFaxSendCircuitSetting differs: it rewrites such a value to "Off".
                If (myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0) Then
                    Return False
                End If
                ' For example, "On" gives True, while "ON", "on" or "Off" give False.
                If myReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always writes one of the two constants, so after any assignment
                ' through this property the field is exactly "On" or "Off".
                If Value = True Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Follows the same rules as EnableReceiveInfoApportion: Nothing or empty reads as
                ' False and the field is not rewritten.
                If (mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0) Then
                    Return False
                End If
                If mySenderInfoApportion.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Reading this property changes state: Nothing or empty text is replaced by "Off"
                ' in the field. A later serialization or Equals call then sees "Off" instead of
                ' the missing value.
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
                If myFaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property

	End Class
End Namespace
