' Groups the permanent fax administrator settings into one object that the XML serializer writes
' as a "Fax" element. Most members are nested setting objects created eagerly, and three are
' "On"/"Off" strings. Copy fills a new instance from each nested object's own Copy plus the three
' strings, and Equals checks every member in a fixed order, returning False at the first
' difference. The three XmlIgnore Boolean properties are views over those strings, so only the
' strings reach the XML. A new member must be added to both Copy and Equals to take part in
' copying and comparison.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	<System.Xml.Serialization.XmlType("Fax")> _
	Public Class CPermanentFax
		''' <summary>
		''' Every nested setting object is created here, so a new instance has no Nothing members,
		''' and Copy and Equals can call into each one directly.
		''' </summary>
		Private myFaxID As New CFaxID
		Private myInformation As New CInformation
		Private myCircuitParameter As New CCircuitParameter
		Private mySendReceiveMode As New CSendReceiveMode
		Private myPbx As New CPbx
		Private myReport As New CFaxPermanentReport
		Private myFunction As New CFaxPermanentFunction
		Private myForwarding As New CForwarding
		Private myDialIn As New CDialIn
		Private myRemoteOn As New CRemoteOn
		Private myMemoryReceive As New CMemoryReceive
		Private myResend As New CResend
		Private myCloseReceive As New CCloseReceive
		Private myMultiLinesSetting As New CMultiLinesSetting
		Private myNightTime As New CNightTime
		Private myFaxSender As New CFaxSender
		Private myPCFaxSendSetting As New CPCFaxSendSetting
		''' <summary>
		''' Starts as COMMON_OFF even though the constant is declared further down; constants are
		''' resolved at compile time, so the order does not matter.
		''' </summary>
		Private myFaxSendCircuitSetting As String = COMMON_OFF
		Private myPCFaxSetting As New CPCFaxSetting
		Private myReceiveInfoApportion As String = COMMON_OFF
		Private mySenderInfoApportion As String = COMMON_OFF
		''' <summary>
		''' A second CForwarding and, below, a second CPCFaxSetting are separate members from the
		''' first ones; each is copied and compared on its own.
		''' </summary>
		Private myForwarding2 As New CForwarding
		Private myPCFaxSetting2 As New CPCFaxSetting
		Private myFaxImageQualitySetting As New CFaxImageQualitySetting

		''' <summary>
		''' Only these two strings are produced by the Boolean setters below. The getters treat any
		''' value other than exactly "On" as off.
		''' </summary>
		Private Const COMMON_ON As String = "On"
		Private Const COMMON_OFF As String = "Off"

		Public Property FaxID() As CFaxID
			Get
				Return myFaxID
			End Get
			Set(ByVal Value As CFaxID)
				myFaxID = Value
			End Set
		End Property
		Public Property Information() As CInformation
			Get
				Return myInformation
			End Get
			Set(ByVal Value As CInformation)
				myInformation = Value
			End Set
		End Property
		Public Property CircuitParameter() As CCircuitParameter
			Get
				Return myCircuitParameter
			End Get
			Set(ByVal Value As CCircuitParameter)
				myCircuitParameter = Value
			End Set
		End Property
		Public Property SendReceiveMode() As CSendReceiveMode
			Get
				Return mySendReceiveMode
			End Get
			Set(ByVal Value As CSendReceiveMode)
				mySendReceiveMode = Value
			End Set
		End Property
		Public Property Pbx() As CPbx
			Get
				Return myPbx
			End Get
			Set(ByVal Value As CPbx)
				myPbx = Value
			End Set
		End Property
		Public Property Report() As CFaxPermanentReport
			Get
				Return myReport
			End Get
			Set(ByVal Value As CFaxPermanentReport)
				myReport = Value
			End Set
		End Property
        ''' <summary>
        ''' Serialized under the element name "Function", which is a VB keyword and so is not the
        ''' property's name in code.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")>
        Public Property FunctionInfo() As CFaxPermanentFunction
			Get
				Return myFunction
			End Get
			Set(ByVal Value As CFaxPermanentFunction)
				myFunction = Value
			End Set
		End Property
		Public Property Forwarding() As CForwarding
			Get
				Return myForwarding
			End Get
			Set(ByVal Value As CForwarding)
				myForwarding = Value
			End Set
		End Property
		Public Property DialIn() As CDialIn
			Get
				Return myDialIn
			End Get
			Set(ByVal Value As CDialIn)
				myDialIn = Value
			End Set
		End Property
		Public Property RemoteOn() As CRemoteOn
			Get
				Return myRemoteOn
			End Get
			Set(ByVal Value As CRemoteOn)
				myRemoteOn = Value
			End Set
		End Property
		Public Property MemoryReceive() As CMemoryReceive
			Get
				Return myMemoryReceive
			End Get
			Set(ByVal Value As CMemoryReceive)
				myMemoryReceive = Value
			End Set
		End Property
		Public Property Resend() As CResend
			Get
				Return myResend
			End Get
			Set(ByVal Value As CResend)
				myResend = Value
			End Set
		End Property
		Public Property CloseReceive() As CCloseReceive
			Get
				Return myCloseReceive
			End Get
			Set(ByVal Value As CCloseReceive)
				myCloseReceive = Value
			End Set
		End Property
		Public Property MultiLinesSetting() As CMultiLinesSetting
			Get
				Return myMultiLinesSetting
			End Get
			Set(ByVal Value As CMultiLinesSetting)
				myMultiLinesSetting = Value
			End Set
		End Property
		Public Property NightTime() As CNightTime
			Get
				Return myNightTime
			End Get
			Set(ByVal Value As CNightTime)
				myNightTime = Value
			End Set
		End Property
		Public Property FaxSender() As CFaxSender
			Get
				Return myFaxSender
			End Get
			Set(ByVal Value As CFaxSender)
				myFaxSender = Value
			End Set
		End Property
		Public Property PCFaxSendSetting() As CPCFaxSendSetting
			Get
				Return myPCFaxSendSetting
			End Get
			Set(ByVal Value As CPCFaxSendSetting)
				myPCFaxSendSetting = Value
			End Set
		End Property
		Public Property FaxSendCircuitSetting() As String
			Get
				Return myFaxSendCircuitSetting
			End Get
			Set(ByVal Value As String)
				myFaxSendCircuitSetting = value
			End Set
		End Property
		Public Property PCFaxSetting() As CPCFaxSetting
			Get
				Return myPCFaxSetting
			End Get
			Set(ByVal Value As CPCFaxSetting)
				myPCFaxSetting = Value
			End Set
		End Property
		Public Property ReceiveInfoApportion() As String
			Get
				Return myReceiveInfoApportion
			End Get
			Set(ByVal Value As String)
				myReceiveInfoApportion = value
			End Set
		End Property
		Public Property SenderInfoApportion() As String
			Get
				Return mySenderInfoApportion
			End Get
			Set(ByVal Value As String)
				mySenderInfoApportion = value
			End Set
		End Property
		Public Property Forwarding2() As CForwarding
			Get
				Return myForwarding2
			End Get
			Set(ByVal Value As CForwarding)
				myForwarding2 = Value
			End Set
		End Property
		Public Property PCFaxSetting2() As CPCFaxSetting
			Get
				Return myPCFaxSetting2
			End Get
			Set(ByVal Value As CPCFaxSetting)
				myPCFaxSetting2 = Value
			End Set
		End Property

        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal Value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = Value
            End Set
        End Property

		Public Function Copy() As CPermanentFax
			' Starts from a new instance; every member is then overwritten, so its eagerly created
			' defaults are replaced.
			Dim objInfo As New CPermanentFax
			' Each nested object goes through its own Copy, so the result shares no setting
			' objects with this one. copy and Copy name the same member, because VB names are
			' case-insensitive.
			objInfo.FaxID = Me.FaxID.copy
			objInfo.Information = Me.Information.copy
			objInfo.CircuitParameter = Me.CircuitParameter.copy
			objInfo.SendReceiveMode = Me.SendReceiveMode.copy
			objInfo.Pbx = Me.Pbx.Copy
			objInfo.Report = Me.Report.copy
			objInfo.FunctionInfo = Me.FunctionInfo.copy
			objInfo.Forwarding = Me.Forwarding.copy
			objInfo.DialIn = Me.DialIn.copy
			objInfo.RemoteOn = Me.RemoteOn.copy
			objInfo.MemoryReceive = Me.MemoryReceive.copy
			objInfo.Resend = Me.Resend.copy
			objInfo.CloseReceive = Me.CloseReceive.copy
			objInfo.MultiLinesSetting = Me.MultiLinesSetting.Copy
			objInfo.NightTime = Me.NightTime.Copy
			objInfo.FaxSender = Me.FaxSender.Copy
			objInfo.PCFaxSendSetting = Me.PCFaxSendSetting.copy
			' Strings are assigned directly; being immutable, they need no copy.
			objInfo.FaxSendCircuitSetting = Me.FaxSendCircuitSetting
			objInfo.PCFaxSetting = Me.PCFaxSetting.copy
			objInfo.ReceiveInfoApportion = Me.ReceiveInfoApportion
			objInfo.Forwarding2 = Me.Forwarding2.copy

			objInfo.PCFaxSetting2 = Me.PCFaxSetting2.copy
			objInfo.FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy

			objInfo.SenderInfoApportion = Me.SenderInfoApportion
			' Assigning to the function name sets the return value, so clearing the local
			' afterwards does not affect what the caller receives.
			Copy = objInfo
			objInfo = Nothing
		End Function

		Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
			' objInfo must not be Nothing, because the With block reads its members in the first
			' comparison.
			With objInfo
				' The ElseIf chain stops at the first member that differs. Nested objects are
				' compared through their own Equals, and strings ordinally and case-sensitively.
				If Not (Me.FaxID.Equals(.FaxID)) Then
					Return False
				ElseIf Not (Me.Information.Equals(.Information)) Then
					Return False
				ElseIf Not (Me.CircuitParameter.Equals(.CircuitParameter)) Then
					Return False
				ElseIf Not (Me.SendReceiveMode.Equals(.SendReceiveMode)) Then
					Return False
				ElseIf Not (Me.Pbx.Equals(.Pbx)) Then
					Return False
				ElseIf Not (Me.Report.Equals(.Report)) Then
					Return False
				ElseIf Not (Me.FunctionInfo.Equals(.FunctionInfo)) Then
					Return False
				ElseIf Not (Me.Forwarding.Equals(.Forwarding)) Then
					Return False
				ElseIf Not (Me.DialIn.Equals(.DialIn)) Then
					Return False
				ElseIf Not (Me.RemoteOn.Equals(.RemoteOn)) Then
					Return False
				ElseIf Not (Me.MemoryReceive.Equals(.MemoryReceive)) Then
					Return False
				ElseIf Not (Me.Resend.Equals(.Resend)) Then
					Return False
				ElseIf Not (Me.CloseReceive.Equals(.CloseReceive)) Then
					Return False
				ElseIf Not (Me.MultiLinesSetting.Equals(.MultiLinesSetting)) Then
					Return False
				ElseIf Not (Me.NightTime.Equals(.NightTime)) Then
					Return False
				ElseIf Not (Me.FaxSender.Equals(.FaxSender)) Then
					Return False
				ElseIf Not (Me.PCFaxSendSetting.Equals(.PCFaxSendSetting)) Then
					Return False
				ElseIf Not (Me.FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting)) Then
					Return False
				ElseIf Not (Me.PCFaxSetting.Equals(.PCFaxSetting)) Then
					Return False
				ElseIf Not (Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion)) Then
					Return False
				ElseIf Not (Me.Forwarding2.Equals(.Forwarding2)) Then
					Return False
				ElseIf Not (Me.PCFaxSetting2.Equals(.PCFaxSetting2)) Then
					Return False
				ElseIf Not (Me.FaxImageQualitySetting.Equals(.FaxImageQualitySetting)) Then
					Return False
				ElseIf Not (Me.SenderInfoApportion.Equals(.SenderInfoApportion)) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' Boolean view of ReceiveInfoApportion, hidden from XML so that only the string is
		''' serialized.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property EnableReceiveInfoApportion() As Boolean
			Get
				' Nothing or empty reads as False without changing the field. Any other value
				' reads True only when it is exactly "On", so "on" or "True" reads as False.
				If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
					Return False
				Else
					If myReceiveInfoApportion.Equals(COMMON_ON) Then
						Return True
					Else
						Return False
					End If
				End If
			End Get
			Set(ByVal Value As Boolean)
				' Writing always stores one of the two constants, replacing whatever text was
				' there.
				If Value Then
					myReceiveInfoApportion = COMMON_ON
				Else
					myReceiveInfoApportion = COMMON_OFF
				End If
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property EnableSenderInfoApportion() As Boolean
			Get
				' Same rule as EnableReceiveInfoApportion: Nothing, empty, or anything other than
				' exactly "On" reads as False, and the getter leaves the field untouched.
				If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
					Return False
				Else
					If mySenderInfoApportion.Equals(COMMON_ON) Then
						Return True
					Else
						Return False
					End If
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value Then
					mySenderInfoApportion = COMMON_ON
				Else
					mySenderInfoApportion = COMMON_OFF
				End If
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsFaxSendCircuitSetting() As Boolean
			Get
				' Unlike the two properties above, this getter writes COMMON_OFF back into the
				' field when it is Nothing or empty. Merely reading it can therefore change
				' FaxSendCircuitSetting, and with it the result of Equals against an instance
				' still holding an empty value.
				If String.IsNullOrEmpty(myFaxSendCircuitSetting) Then
					myFaxSendCircuitSetting = COMMON_OFF
				End If

				If myFaxSendCircuitSetting.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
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
