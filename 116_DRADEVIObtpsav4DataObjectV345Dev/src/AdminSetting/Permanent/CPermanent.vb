' Holds permanent administrator settings as data objects for the panel, paper feed trays, fax,
' internet fax and image adjustment. Each class keeps nested setting objects and string values
' behind plain properties, and offers Copy and a typed Equals. Copy builds a new instance, assigns
' each string directly and calls each nested object's own Copy instead of passing on its
' reference. Equals walks the fields in declaration order and returns False at the first mismatch.
' On the fax classes, XmlType and XmlElement attributes set the names XmlSerializer writes.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
#Region "PANEL"
	''' <summary>
	''' Panel settings. String fields start as empty strings and nested objects are created with the
	''' instance, so Copy and Equals can call members on them right away. This holds only as long as
	''' no setter is given Nothing.
	''' </summary>
	Public Class CPanel
		Private mySystemAutoReset As New CSystemAutoReset
		Private myAutoReset As New CAutoReset
		Private myAdfReset As String = ""
		Private myNextJobReset As New CNextJobReset
		Private myAutoClearByUser As String = ""
		Private myInitialMode As New CInitialMode
		Private myScanDisplay As New CScanDisplay
		Private myFaxDisplay As New CFaxDisplay
		Private myJobDisplay As String = ""
		Private myCopyDisplay As String = ""
		Private myLanguage As String = ""
		Private myUnit As String = ""

		''' <summary>
		''' These are the values Unit is meant to hold. The Unit setter does not check against them,
		''' so any string is stored as given.
		''' </summary>
		Public Const Unit_Metric As String = "Metric"
		Public Const Unit_Inch As String = "Inch"
		Public Const Unit_InchFraction As String = "InchFraction"

		Public Property SystemAutoReset() As CSystemAutoReset
			Get
				Return mySystemAutoReset
			End Get
			Set(ByVal Value As CSystemAutoReset)
				mySystemAutoReset = Value
			End Set
		End Property

		Public Property AutoReset() As CAutoReset
			Get
				Return myAutoReset
			End Get
			Set(ByVal Value As CAutoReset)
				myAutoReset = Value
			End Set
		End Property
		Public Property AdfReset() As String
			Get
				Return myAdfReset
			End Get
			Set(ByVal Value As String)
				myAdfReset = Value
			End Set
		End Property
		Public Property NextJobReset() As CNextJobReset
			Get
				Return myNextJobReset
			End Get
			Set(ByVal Value As CNextJobReset)
				myNextJobReset = Value
			End Set
		End Property
		Public Property AutoClearByUser() As String
			Get
				Return myAutoClearByUser
			End Get
			Set(ByVal Value As String)
				myAutoClearByUser = Value
			End Set
		End Property
		Public Property InitialMode() As CInitialMode
			Get
				Return myInitialMode
			End Get
			Set(ByVal Value As CInitialMode)
				myInitialMode = Value
			End Set
		End Property
		Public Property ScanDisplay() As CScanDisplay
			Get
				Return myScanDisplay
			End Get
			Set(ByVal Value As CScanDisplay)
				myScanDisplay = Value
			End Set
		End Property
		Public Property FaxDisplay() As CFaxDisplay
			Get
				Return myFaxDisplay
			End Get
			Set(ByVal Value As CFaxDisplay)
				myFaxDisplay = Value
			End Set
		End Property
		Public Property JobDisplay() As String
			Get
				Return myJobDisplay
			End Get
			Set(ByVal Value As String)
				myJobDisplay = Value
			End Set
		End Property
		Public Property CopyDisplay() As String
			Get
				Return myCopyDisplay
			End Get
			Set(ByVal Value As String)
				myCopyDisplay = Value
			End Set
		End Property
		Public Property Language() As String
			Get
				Return myLanguage
			End Get
			Set(ByVal Value As String)
				myLanguage = Value
			End Set
		End Property
		Public Property Unit() As String
			Get
				Return myUnit
			End Get
			Set(ByVal Value As String)
				myUnit = Value
			End Set
		End Property

		''' <summary>
		''' Strings are assigned as they are, since .NET strings are immutable. Nested settings go
		''' through their own Copy, so the result holds whatever instances those methods return and
		''' not this object's references.
		''' </summary>
		Public Function Copy() As CPanel
			Dim objInfo As New CPanel

			With objInfo
				.SystemAutoReset = SystemAutoReset.Copy
				.AutoReset = AutoReset.Copy
				.AdfReset = AdfReset
				.NextJobReset = NextJobReset.Copy
				.AutoClearByUser = AutoClearByUser
				.InitialMode = InitialMode.Copy
				.ScanDisplay = ScanDisplay.Copy
				.FaxDisplay = FaxDisplay.Copy
				.JobDisplay = JobDisplay
				.CopyDisplay = CopyDisplay
				.Language = Language
				.Unit = Unit
			End With
			Return objInfo
		End Function

		''' <summary>
		''' This is an Overloads, not an Overrides, of Object.Equals, so callers holding the value
		''' as Object, and collections that use Object.Equals, still compare references. Strings
		''' compare ordinally and case-sensitively, so "Metric" and "metric" differ. A Nothing
		''' argument, or a field set to Nothing on this instance, raises NullReferenceException at
		''' the first access.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPanel) As Boolean
			With objInfo
				' Checks run in field declaration order and stop at the first difference. Later
				' fields, and any exceptions they might raise, are not reached once one comparison
				' fails.
				If Not SystemAutoReset.Equals(.SystemAutoReset) Then Return False
				If Not AutoReset.Equals(.AutoReset) Then Return False
				If Not AdfReset.Equals(.AdfReset) Then Return False
				If Not NextJobReset.Equals(.NextJobReset) Then Return False
				If Not AutoClearByUser.Equals(.AutoClearByUser) Then Return False
				If Not InitialMode.Equals(.InitialMode) Then Return False
				If Not ScanDisplay.Equals(.ScanDisplay) Then Return False
				If Not FaxDisplay.Equals(.FaxDisplay) Then Return False
				If Not JobDisplay.Equals(.JobDisplay) Then Return False
				If Not CopyDisplay.Equals(.CopyDisplay) Then Return False
				If Not Language.Equals(.Language) Then Return False
				If Not Unit.Equals(.Unit) Then Return False
			End With
			Return True
		End Function

	End Class
#End Region

#Region "CPaperFeedTray"
	''' <summary>
	''' Wraps a single tray-setting collection, so every Copy and Equals result comes from that
	''' collection's own methods.
	''' </summary>
	Public Class CPaperFeedTray
		Private myTraySettingList As New CTraySettingCollection
		Public Property TraySettingList() As CTraySettingCollection
			Get
				Return myTraySettingList
			End Get
			Set(ByVal Value As CTraySettingCollection)
				myTraySettingList = Value
			End Set
		End Property

		Public Function Copy() As CPaperFeedTray
			Dim result As New CPaperFeedTray
			With result
				' The new instance gets the collection's Copy result and not the same collection
				' object. Adding a tray to the copy then does not touch this instance's list,
				' provided that Copy returns a new collection.
				.TraySettingList = TraySettingList.Copy()
			End With
			Return result
		End Function

		Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
			With objInfo
				' The result depends entirely on CTraySettingCollection.Equals. If that is only
				' the inherited Object.Equals, two separately built lists with the same trays
				' compare unequal.
				If Not TraySettingList.Equals(.TraySettingList) Then Return False
			End With
			Return True
		End Function

	End Class
#End Region

#Region "Permanent Fax"
	''' <summary>
	''' XmlSerializer writes and reads this type under the name Fax instead of the class name.
	''' </summary>
	<System.Xml.Serialization.XmlType(TypeName:="Fax")> Public Class CPermanentFax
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

		Public Property FaxID() As CFaxID
			Get
				Return myFaxID
			End Get
			Set(ByVal Value As CFaxID)
				myFaxID = value
			End Set
		End Property

		Public Property Information() As CInformation
			Get
				Return myInformation
			End Get
			Set(ByVal Value As CInformation)
				myInformation = value
			End Set
		End Property

		Public Property CircuitParameter() As CCircuitParameter
			Get
				Return myCircuitParameter
			End Get
			Set(ByVal Value As CCircuitParameter)
				myCircuitParameter = value
			End Set
		End Property

		Public Property SendReceiveMode() As CSendReceiveMode
			Get
				Return mySendReceiveMode
			End Get
			Set(ByVal Value As CSendReceiveMode)
				mySendReceiveMode = value
			End Set
		End Property

		Public Property Pbx() As CPbx
			Get
				Return myPbx
			End Get
			Set(ByVal Value As CPbx)
				myPbx = value
			End Set
		End Property

		Public Property Report() As CFaxPermanentReport
			Get
				Return myReport
			End Get
			Set(ByVal Value As CFaxPermanentReport)
				myReport = value
			End Set
		End Property

		''' <summary>
		''' Function is a Visual Basic keyword and cannot be a plain property name without brackets.
		''' The attribute keeps the serialized element named Function while code uses FunctionInfo.
		''' </summary>
		<System.Xml.Serialization.XmlElement(ElementName:="Function")> Public Property FunctionInfo() As CFaxPermanentFunction
			Get
				Return myFunction
			End Get
			Set(ByVal Value As CFaxPermanentFunction)
				myFunction = value
			End Set
		End Property

		Public Property Forwarding() As CForwarding
			Get
				Return myForwarding
			End Get
			Set(ByVal Value As CForwarding)
				myForwarding = value
			End Set
		End Property

		Public Property DialIn() As CDialIn
			Get
				Return myDialIn
			End Get
			Set(ByVal Value As CDialIn)
				myDialIn = value
			End Set
		End Property

		Public Property RemoteOn() As CRemoteOn
			Get
				Return myRemoteOn
			End Get
			Set(ByVal Value As CRemoteOn)
				myRemoteOn = value
			End Set
		End Property

		Public Property MemoryReceive() As CMemoryReceive
			Get
				Return myMemoryReceive
			End Get
			Set(ByVal Value As CMemoryReceive)
				myMemoryReceive = value
			End Set
		End Property

		Public Property Resend() As CResend
			Get
				Return myResend
			End Get
			Set(ByVal Value As CResend)
				myResend = value
			End Set
		End Property

		Public Property CloseReceive() As CCloseReceive
			Get
				Return myCloseReceive
			End Get
			Set(ByVal Value As CCloseReceive)
				myCloseReceive = value
			End Set
		End Property

		Public Property MultiLinesSetting() As CMultiLinesSetting
			Get
				Return myMultiLinesSetting
			End Get
			Set(ByVal Value As CMultiLinesSetting)
				myMultiLinesSetting = value
			End Set
		End Property

		Public Property NightTime() As CNightTime
			Get
				Return myNightTime
			End Get
			Set(ByVal Value As CNightTime)
				myNightTime = value
			End Set
		End Property

		Public Property FaxSender() As CFaxSender
			Get
				Return myFaxSender
			End Get
			Set(ByVal Value As CFaxSender)
				myFaxSender = value
			End Set
		End Property

		''' <summary>
		''' All sixteen fields are nested objects, and each is duplicated through its own Copy. A
		''' new setting group added here also needs a line in Equals, or copies and comparisons will
		''' skip it.
		''' </summary>
		Public Function Copy() As CPermanentFax
			Dim objInfo As New CPermanentFax

			With objInfo
				.FaxID = FaxID.Copy
				.Information = Information.Copy
				.CircuitParameter = CircuitParameter.Copy
				.SendReceiveMode = SendReceiveMode.Copy
				.Pbx = Pbx.Copy
				.Report = Report.Copy
				.FunctionInfo = FunctionInfo.Copy
				.Forwarding = Forwarding.Copy
				.DialIn = DialIn.Copy
				.RemoteOn = RemoteOn.Copy
				.MemoryReceive = MemoryReceive.Copy
				.Resend = Resend.Copy
				.CloseReceive = CloseReceive.Copy
				.MultiLinesSetting = MultiLinesSetting.Copy
				.NightTime = NightTime.Copy
				.FaxSender = FaxSender.Copy
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Same ordered, first-mismatch comparison as the other classes. A Nothing argument or a
		''' Nothing nested field raises NullReferenceException.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
			With objInfo
				If Not FaxID.Equals(.FaxID) Then Return False
				If Not Information.Equals(.Information) Then Return False
				If Not CircuitParameter.Equals(.CircuitParameter) Then Return False
				If Not SendReceiveMode.Equals(.SendReceiveMode) Then Return False
				If Not Pbx.Equals(.Pbx) Then Return False
				If Not Report.Equals(.Report) Then Return False
				If Not FunctionInfo.Equals(.FunctionInfo) Then Return False
				If Not Forwarding.Equals(.Forwarding) Then Return False
				If Not DialIn.Equals(.DialIn) Then Return False
				If Not RemoteOn.Equals(.RemoteOn) Then Return False
				If Not MemoryReceive.Equals(.MemoryReceive) Then Return False
				If Not Resend.Equals(.Resend) Then Return False
				If Not CloseReceive.Equals(.CloseReceive) Then Return False
				If Not MultiLinesSetting.Equals(.MultiLinesSetting) Then Return False
				If Not NightTime.Equals(.NightTime) Then Return False
				If Not FaxSender.Equals(.FaxSender) Then Return False
			End With
			Return True
		End Function
	End Class
#End Region

#Region "Permanent Ifax"
	''' <summary>
	''' Serialized under the type name Ifax.
	''' </summary>
	<System.Xml.Serialization.XmlType(TypeName:="Ifax")> Public Class CPermanentIfax
		''' <summary>
		''' Enable is stored as text so it serializes as "True" or "False". IsEnable converts it to
		''' and from Boolean.
		''' </summary>
		Private myEnable As String = "False"
		''' <summary>
		''' These defaults refer to the Const members declared below. Constants are compile-time
		''' values, so their textual order does not matter.
		''' </summary>
		Private myCharSet As String = CharSet_us_ascii
		Private myMaxResolutionSetting As String = MaxResolutionSetting_SuperFine
		Private myMdnDsn As New CMdnDsn
		''' <summary>
		''' The file size is kept as text with default "0". It is never parsed here, so Copy and
		''' Equals treat it as a plain string.
		''' </summary>
		Private myFileSize As String = "0"
		Private myReport As New CIfaxPermanentReport
		Private myMachineReceptionAbility As New CIfaxModeCapability

		Public Const CharSet_us_ascii As String = "us_ascii"
		Public Const CharSet_iso_2022_jp As String = "iso_2022_jp"
		Public Const CharSet_iso_8859_1 As String = "iso_8859_1"

		Public Const MaxResolutionSetting_SuperFine As String = "SuperFine"
		Public Const MaxResolutionSetting_UltraSuperFine As String = "UltraSuperFine"

		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property CharSet() As String
			Get
				Return myCharSet
			End Get
			Set(ByVal Value As String)
				myCharSet = Value
			End Set
		End Property
		''' <summary>
		''' XmlIgnore keeps this Boolean view out of the XML, so only Enable is serialized. The
		''' getter uses the Visual Basic string-to-Boolean conversion: "True" and "false" are
		''' accepted in any case, numeric text works too ("0" gives False, "1" gives True), and
		''' other text such as "" or "yes" raises InvalidCastException. The setter always writes
		''' "True" or "False".
		''' </summary>
		<System.Xml.Serialization.XmlIgnore> Public Property IsEnable() As Boolean
			Get
				Return CType(myEnable, Boolean)
			End Get
			Set(ByVal Value As Boolean)
				myEnable = CType(Value, String)
			End Set
		End Property
		Public Property MaxResolutionSetting() As String
			Get
				Return myMaxResolutionSetting
			End Get
			Set(ByVal Value As String)
				myMaxResolutionSetting = Value
			End Set
		End Property
		Public Property MdnDsn() As CMdnDsn
			Get
				Return myMdnDsn
			End Get
			Set(ByVal Value As CMdnDsn)
				myMdnDsn = Value
			End Set
		End Property
		Public Property FileSize() As String
			Get
				Return myFileSize
			End Get
			Set(ByVal Value As String)
				myFileSize = Value
			End Set
		End Property
		Public Property Report() As CIfaxPermanentReport
			Get
				Return myReport
			End Get
			Set(ByVal Value As CIfaxPermanentReport)
				myReport = Value
			End Set
		End Property
		Public Property MachineReceptionAbility() As CIfaxModeCapability
			Get
				Return myMachineReceptionAbility
			End Get
			Set(ByVal Value As CIfaxModeCapability)
				myMachineReceptionAbility = Value
			End Set
		End Property

		''' <summary>
		''' Enable is copied as raw text, so the copy keeps the exact original spelling, and
		''' IsEnable agrees between the two.
		''' </summary>
		Public Function Copy() As CPermanentIfax
			Dim objInfo As New CPermanentIfax

			With objInfo
				.Enable = Enable
				.CharSet = CharSet
				.MaxResolutionSetting = MaxResolutionSetting
				.MdnDsn = MdnDsn.Copy
				.FileSize = FileSize
				.Report = Report.Copy
				.MachineReceptionAbility = MachineReceptionAbility.Copy
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Enable is compared as a string. An instance holding "true" and one holding "True" are
		''' unequal even though IsEnable is True for both. Setting both through IsEnable writes the
		''' same "True", which makes them match.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPermanentIfax) As Boolean
			With objInfo
				If Not Enable.Equals(.Enable) Then Return False
				If Not CharSet.Equals(.CharSet) Then Return False
				If Not MaxResolutionSetting.Equals(.MaxResolutionSetting) Then Return False
				If Not MdnDsn.Equals(.MdnDsn) Then Return False
				If Not FileSize.Equals(.FileSize) Then Return False
				If Not Report.Equals(.Report) Then Return False
				If Not MachineReceptionAbility.Equals(.MachineReceptionAbility) Then Return False
			End With
			Return True
		End Function
	End Class
#End Region

#Region "ImageAdjust"
	''' <summary>
	''' Image adjustment settings: one nested density-shift object and three level strings, each
	''' defaulting to an empty string.
	''' </summary>
	Public Class CPermanentImageAdjust
		Private myDensityShift As New CDensityShift
		Private myLevelType As String = ""
		Private myAeLevel As String = ""
		Private myAcsLevel As String = ""

		Public Property DensityShift() As CDensityShift
			Get
				Return myDensityShift
			End Get
			Set(ByVal Value As CDensityShift)
				myDensityShift = Value
			End Set
		End Property

		Public Property LevelType() As String
			Get
				Return myLevelType
			End Get
			Set(ByVal Value As String)
				myLevelType = Value
			End Set
		End Property

		Public Property AeLevel() As String
			Get
				Return myAeLevel
			End Get
			Set(ByVal Value As String)
				myAeLevel = Value
			End Set
		End Property

		Public Property AcsLevel() As String
			Get
				Return myAcsLevel
			End Get
			Set(ByVal Value As String)
				myAcsLevel = Value
			End Set
		End Property

		''' <summary>
		''' DensityShift goes through its own Copy. The three level strings are assigned directly.
		''' </summary>
		Public Function Copy() As CPermanentImageAdjust
			Dim objInfo As New CPermanentImageAdjust

			With objInfo
				.DensityShift = DensityShift.Copy
				.LevelType = LevelType
				.AeLevel = AeLevel
				.AcsLevel = AcsLevel
			End With
			Return objInfo
		End Function

		''' <summary>
		''' A difference in DensityShift returns False before any level string is looked at. Level
		''' strings compare case-sensitively.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPermanentImageAdjust) As Boolean
			With objInfo
				If Not DensityShift.Equals(.DensityShift) Then Return False
				If Not LevelType.Equals(.LevelType) Then Return False
				If Not AeLevel.Equals(.AeLevel) Then Return False
				If Not AcsLevel.Equals(.AcsLevel) Then Return False
			End With
			Return True
		End Function

	End Class
#End Region

End Namespace
