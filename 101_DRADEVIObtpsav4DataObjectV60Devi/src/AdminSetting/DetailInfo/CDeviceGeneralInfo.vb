Namespace AdminSetting.DetailInfo
	''' <summary>
	''' Plain property bag for XmlSerializer, which needs the public parameterless constructor
	''' below. Every string starts as "" and every nested object as a new instance, because Copy and
	''' Equals call members on them without Nothing checks. A field added here must also be added to
	''' the constructor, Copy and Equals, or copies and comparisons silently ignore it.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminSetting.DetailInfo")> _
	Public Class CDeviceGeneralInfo

		Private myCompany As String
		Private myOem As String
		Private myProductName As String
		Private myProductID As String
		Private mySerialNumber As String
		Private myExternalIfMode As String
		Private myGeneralContact As CGeneralContact
		Private myUserContanct As CUserContanct
		Private myTime As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CCommonTime	'格納用変数
		Private myGreekEnable As String
		Private myHebrewEnable As String	'2007.01.22 add 17
		'
		'修正日   : 2013年5月9日
		'修正理由: PPF15-24567
		'---start---
		Private myMarketArea As String
		'---end-----

		'
		'修正日   : 2010年11月19日
		'修正理由: No.4640 PPF16 Colletion Marketing Area
		'---start---
		Private myMarketArea2 As String
		'---end-----

		'
		'修正日   : 2010年1月29日
		'修正理由: No.4436 PPF16 Collecion Fax Area
		'---start---
		Private myFaxMarketArea As String
		Private myFls As String
		Private myType8K As String
		Private myType16K As String
		'---end-----
		'
		Private myVersionList As CVersionCollection   'Added 2010.02.08 No.4446 PPF16_Collecton_Versions
		Private myDeviceID As String   'Added 2013.06.24 PPF15-24782 Mod DeviceID(v4-treble)

		Public Property Company() As String
			Get
				Return myCompany
			End Get
			Set(ByVal value As String)
				myCompany = value
			End Set
		End Property


		Public Property Oem() As String
			Get
				Return myOem
			End Get
			Set(ByVal value As String)
				myOem = value
			End Set
		End Property


		Public Property ProductName() As String
			Get
				Return myProductName
			End Get
			Set(ByVal value As String)
				myProductName = value
			End Set
		End Property


		Public Property ProductID() As String
			Get
				Return myProductID
			End Get
			Set(ByVal value As String)
				myProductID = value
			End Set
		End Property


		Public Property SerialNumber() As String
			Get
				Return mySerialNumber
			End Get
			Set(ByVal value As String)
				mySerialNumber = value
			End Set
		End Property


		Public Property ExternalIfMode() As String
			Get
				Return myExternalIfMode
			End Get
			Set(ByVal value As String)
				myExternalIfMode = Value
			End Set
		End Property

		Public Property GeneralContact() As CGeneralContact
			Get
				Return myGeneralContact
			End Get
			Set(ByVal value As CGeneralContact)
				myGeneralContact = value
			End Set
		End Property

		''' <summary>
		''' The XML element is named "UserContact" while the property keeps the spelling
		''' UserContanct. Renaming the property leaves the XML unchanged. Dropping this attribute
		''' would change the element name, and existing documents would no longer fill this
		''' property.
		''' </summary>
		<System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
		Public Property UserContanct() As CUserContanct
			Get
				Return myUserContanct
			End Get
			Set(ByVal value As CUserContanct)
				myUserContanct = value
			End Set
		End Property

		Public Property Time() As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CCommonTime
			Get
				Return myTime
			End Get
			Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CCommonTime)
				myTime = value
			End Set
		End Property

		Public Property GreekEnable() As String
			Get
				Return myGreekEnable
			End Get
			Set(ByVal value As String)
				myGreekEnable = value
			End Set
		End Property
		'2007.01.22 add 18
		Public Property HebrewEnable() As String
			Get
				Return myHebrewEnable
			End Get
			Set(ByVal value As String)
				myHebrewEnable = value
			End Set
		End Property

		''' <summary>
		''' Known MarketArea values. The setter does not check against them, so any string,
		''' including "", is stored as given.
		''' </summary>
		Public Const MarketArea_Japan As String = "Japan"   '2010.02.05 DVT17_Additional_Marketing_Area
		Public Const MarketArea_NorthAmerica As String = "NorthAmerica"   '2010.02.05 DVT17_Additional_Marketing_Area
		Public Const MarketArea_Europe As String = "Europe"   '2010.02.05 DVT17_Additional_Marketing_Area

		''' <summary>
		''' MarketArea2 repeats the three MarketArea values with identical text and adds Others1 to
		''' Others5. A MarketArea value is therefore also a valid MarketArea2 value, but not the
		''' reverse.
		''' </summary>
		Public Const MarketArea2_Japan As String = "Japan"		' 2010.11.19 No.4640 PPF16 Collection Marketing Area
		Public Const MarketArea2_NorthAmerica As String = "NorthAmerica"		' 2010.11.19 No.4640 PPF16 Collection Marketing Area
		Public Const MarketArea2_Europe As String = "Europe"		' 2010.11.19 No.4640 PPF16 Collection Marketing Area
		Public Const MarketArea2_Others1 As String = "Others1"		' 2010.11.19 No.4640 PPF16 Collection Marketing Area
		Public Const MarketArea2_Others2 As String = "Others2"		' 2010.11.19 No.4640 PPF16 Collection Marketing Area
		Public Const MarketArea2_Others3 As String = "Others3"		' 2010.11.19 No.4640 PPF16 Collection Marketing Area
		Public Const MarketArea2_Others4 As String = "Others4"		' 2010.11.19 No.4640 PPF16 Collection Marketing Area
		Public Const MarketArea2_Others5 As String = "Others5"		' 2010.11.19 No.4640 PPF16 Collection Marketing Area

		''' <summary>
		''' Known Fls values. As with the other constant sets, nothing here enforces them.
		''' </summary>
		Public Const Fls_Fls1 As String = "Fls1"		' 2010.01.28 No.4436 PPF16 Collecion Fax Area
		Public Const Fls_Fls2 As String = "Fls2"		' 2010.01.28 No.4436 PPF16 Collecion Fax Area
		Public Const Fls_Fls3 As String = "Fls3"		' 2010.01.28 No.4436 PPF16 Collecion Fax Area
		Public Const Fls_Fls4 As String = "Fls4"		' 2010.01.28 No.4436 PPF16 Collecion Fax Area
		Public Const Fls_Fls5 As String = "Fls5"		' 2010.01.28 No.4436 PPF16 Collecion Fax Area
		Public Const Fls_Fls6 As String = "Fls6"		' 2010.01.28 No.4436 PPF16 Collecion Fax Area

		''' <summary>
		''' MarketArea and MarketArea2 are independent fields, and setting one never updates the
		''' other.
		''' </summary>
		Public Property MarketArea() As String		   'Added 2010.02.05 PPF17_DVT17_Additional_Marketing_Area
			Get
				Return myMarketArea
			End Get
			Set(ByVal Value As String)
				myMarketArea = Value
			End Set
		End Property

		Public Property MarketArea2() As String		 ' 2010.11.19 No.4640 PPF16 Collection Marketing Area
			Get
				Return myMarketArea2
			End Get
			Set(ByVal Value As String)
				myMarketArea2 = Value
			End Set
		End Property

		''' <summary>
		''' Two-letter FaxMarketArea values, all upper case. Nothing normalizes case, so a stored
		''' "jp" neither equals FaxMarketArea_JP nor, in Equals, matches an instance holding "JP".
		''' </summary>
		Public Const FaxMarketArea_JP As String = "JP"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_AU As String = "AU"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_NZ As String = "NZ"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_EU As String = "EU"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_DE As String = "DE"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_GB As String = "GB"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_FR As String = "FR"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_CH As String = "CH"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_NL As String = "NL"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_BE As String = "BE"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_BR As String = "BR"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_AT As String = "AT"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_NO As String = "NO"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_SE As String = "SE"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_FI As String = "FI"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_IE As String = "IE"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_DK As String = "DK"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_IT As String = "IT"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_ES As String = "ES"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_PT As String = "PT"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_PL As String = "PL"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_ZA As String = "ZA"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_TW As String = "TW"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_SA As String = "SA"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_CN As String = "CN"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_MY As String = "MY"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_SG As String = "SG"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_KR As String = "KR"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_US As String = "US"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_CA As String = "CA"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_AR As String = "AR"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_HK As String = "HK"		' 2010.01.29 No.4436 PPF16 Collection Fax Area
		Public Const FaxMarketArea_OT As String = "OT"		' 2010.02.25 No.4512 PPF16 Collection Fax Area
		Public Const FaxMarketArea_VN As String = "VN"		' 2010.03.02 No.4512 PPF16 Collection Fax Area
		Public Const FaxMarketArea_PH As String = "PH"		' 2011.05.11 No.4512 PPF16 Collection Fax Area
		Public Const FaxMarketArea_RU As String = "RU"		' 2011.05.11 No.4512 PPF16 Collection Fax Area

		''' <summary>
		''' FaxMarketArea, Fls, Type8K and Type16K are separate strings with no cross-checks between
		''' them.
		''' </summary>
		Public Property FaxMarketArea() As String		' 2010.01.29 No.4436 PPF16 Collection Fax Area
			Get
				Return myFaxMarketArea
			End Get
			Set(ByVal Value As String)
				myFaxMarketArea = Value
			End Set
		End Property

		Public Property Fls() As String		' 2010.01.28 No.4436 PPF16 Collection Fax Area
			Get
				Return myFls
			End Get
			Set(ByVal Value As String)
				myFls = Value
			End Set
		End Property

		Public Property Type8K() As String		' 2010.01.28 No.4436 PPF16 Collection Fax Area
			Get
				Return myType8K
			End Get
			Set(ByVal Value As String)
				myType8K = Value
			End Set
		End Property

		Public Property Type16K() As String		' 2010.01.28 No.4436 PPF16 Collection Fax Area
			Get
				Return myType16K
			End Get
			Set(ByVal Value As String)
				myType16K = Value
			End Set
		End Property

		Public Property VersionList() As CVersionCollection   'Added 2010.02.08 PPF17_Collecton_Versions
			Get
				Return myVersionList
			End Get
			Set(ByVal Value As CVersionCollection)
				myVersionList = Value
			End Set
		End Property

		Public Property DeviceID() As String   'Added 2013.06.24 PPF15-24782 Mod DeviceID(v4-treble)
			Get
				Return myDeviceID
			End Get
			Set(ByVal value As String)
				myDeviceID = value
			End Set
		End Property

		''' <summary>
		''' Empty strings rather than Nothing are the defaults Equals relies on. XmlSerializer runs
		''' this constructor before setting properties, so elements absent from the input keep these
		''' defaults.
		''' </summary>
		Public Sub New()
			myCompany = ""
			myOem = ""
			myProductName = ""
			myProductID = ""
			mySerialNumber = ""
			myExternalIfMode = ""
			myGeneralContact = New CGeneralContact
			myUserContanct = New CUserContanct
			' Created here so Copy and Equals can call into Time on a fresh instance.
			myTime = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CCommonTime()

			myGreekEnable = ""
			myHebrewEnable = ""
			myMarketArea = ""
			myMarketArea2 = ""		' 2010.11.19 No.4640 PPF16 Collection Marketing Area
			myFaxMarketArea = ""	' 2010.01.29 No.4436 PPF16 Collection Fax Area
			myFls = ""
			myType8K = ""
			myType16K = ""

			' Starts as an empty collection rather than Nothing, for the same reason as the other
			' nested objects.
			myVersionList = New CVersionCollection   'Added 2010.02.08  No.4446 PPF16_Collecton_Versions

			myDeviceID = ""   'Added 2013.06.24 PPF15-24782 Mod DeviceID(v4-treble)

		End Sub

		''' <summary>
		''' Strings are assigned directly because .NET strings are immutable. The three nested
		''' objects and VersionList go through their own Copy. Any of them set to Nothing on this
		''' instance makes its Copy call throw NullReferenceException.
		''' </summary>
		Public Function Copy() As CDeviceGeneralInfo
			Dim ret As New CDeviceGeneralInfo()
			With ret
				.Company = Me.Company
				.Oem = Me.Oem
				.ProductName = Me.ProductName
				.ProductID = Me.ProductID
				.SerialNumber = Me.SerialNumber
				.ExternalIfMode = Me.ExternalIfMode
				.GeneralContact = Me.GeneralContact.Copy()
				.UserContanct = Me.UserContanct.Copy()
				.Time = Me.Time.Copy()

				.GreekEnable = Me.GreekEnable
				.HebrewEnable = Me.HebrewEnable '2007.01.22 add 19
				.MarketArea = Me.MarketArea		' 2010.02.05 PPF17_DVT17_Additional_Marketing_Area
				.MarketArea2 = Me.MarketArea2		' 2010.11.19 No.4640 PPF16 Collection Marketing Area
				.FaxMarketArea = Me.FaxMarketArea	' 2010.01.29 No.4436 PPF16 Collection Fax Area
				.Fls = Me.Fls	' 2010.01.29 No.4436 PPF16 Collection Fax Area
				.Type8K = Me.Type8K	' 2010.01.29 No.4436 PPF16 Collection Fax Area
				.Type16K = Me.Type16K	' 2010.01.29 No.4436 PPF16 Collection Fax Area

				.VersionList = Me.VersionList.Copy()   'Added 2010.02.08  No.4446 PPF16_Collecton_Versions

				.DeviceID = Me.DeviceID   'Added 2013.06.24 PPF15-24782 Mod DeviceID(v4-treble)

			End With
			Return ret
		End Function

		''' <summary>
		''' Field-by-field comparison using String.Equals, which is ordinal and case-sensitive, so
		''' "Japan" and "japan" differ. The first mismatch returns False. A Nothing argument, or a
		''' Nothing field on this instance, throws NullReferenceException. A Nothing field only on
		''' the argument compares as not equal.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
			With objInfo
				If Company.Equals(.Company) = False Then Return False
				If Oem.Equals(.Oem) = False Then Return False
				If ProductName.Equals(.ProductName) = False Then Return False
				If ProductID.Equals(.ProductID) = False Then Return False
				If SerialNumber.Equals(.SerialNumber) = False Then Return False
				If ExternalIfMode.Equals(.ExternalIfMode) = False Then Return False
				' Nested objects are compared through their own Equals overloads. For
				' GeneralContact that is the field-by-field overload of CGeneralContact below.
				If GeneralContact.Equals(.GeneralContact) = False Then Return False
				If UserContanct.Equals(.UserContanct) = False Then Return False
				If Time.Equals(.Time) = False Then Return False

				If GreekEnable.Equals(.GreekEnable) = False Then Return False
				If HebrewEnable.Equals(.HebrewEnable) = False Then Return False	'2007.01.22 add 20
				If MarketArea.Equals(.MarketArea) = False Then Return False		' 2010.02.05 PPF17_DVT17_Additional_Marketing_Area
				If MarketArea2.Equals(.MarketArea2) = False Then Return False	' 2010.11.19 No.4640 PPF16 Collection Marketing Area
				If FaxMarketArea.Equals(.FaxMarketArea) = False Then Return False	' 2010.01.29 No.4436 PPF16 Collection Fax Area
				If Fls.Equals(.Fls) = False Then Return False	' 2010.01.29 No.4436 PPF16 Collection Fax Area
				If Type8K.Equals(.Type8K) = False Then Return False	' 2010.01.29 No.4436 PPF16 Collection Fax Area
				If Type16K.Equals(.Type16K) = False Then Return False	' 2010.01.29 No.4436 PPF16 Collection Fax Area

				If VersionList.Equals(.VersionList) = False Then Return False   'Added 2010.02.08  No.4446 PPF16_Collecton_Versions
				If DeviceID.Equals(.DeviceID) = False Then Return False   'Added 2013.06.24 PPF15-24782 Mod DeviceID(v4-treble)
			End With
			Return True
		End Function

	End Class

	''' <summary>
	''' Contact and link data, serialized under the XML type name "GeneralContact". Unlike the
	''' classes above, no XML namespace is set on it. The same rules as its owner apply: strings
	''' start as "", and Copy and Equals assume none is Nothing.
	''' </summary>
	<System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> _
	Public Class CGeneralContact
		Private mySiteName As String
		Private myInfo As String
		Private myProductHelpUrl As String
		Private myCorpUrl As String
		Private mySupplyInfo As String
		Private myPhoneNumber As String
		Private myEmailAddress As String
		Private myUtilityLink As String
		Private myOnlineHelpUrl As String
		Private myDriverUrl As String

		Public Property SiteName() As String
			Get
				Return mySiteName
			End Get
			Set(ByVal value As String)
				mySiteName = Value
			End Set
		End Property

		Public Property Info() As String
			Get
				Return myInfo
			End Get
			Set(ByVal value As String)
				myInfo = Value
			End Set
		End Property

		Public Property ProductHelpUrl() As String
			Get
				Return myProductHelpUrl
			End Get
			Set(ByVal value As String)
				myProductHelpUrl = Value
			End Set
		End Property

		Public Property CorpUrl() As String
			Get
				Return myCorpUrl
			End Get
			Set(ByVal value As String)
				myCorpUrl = Value
			End Set
		End Property

		Public Property SupplyInfo() As String
			Get
				Return mySupplyInfo
			End Get
			Set(ByVal value As String)
				mySupplyInfo = Value
			End Set
		End Property

		Public Property PhoneNumber() As String
			Get
				Return myPhoneNumber
			End Get
			Set(ByVal value As String)
				myPhoneNumber = Value
			End Set
		End Property

		Public Property EmailAddress() As String
			Get
				Return myEmailAddress
			End Get
			Set(ByVal value As String)
				myEmailAddress = Value
			End Set
		End Property

		Public Property UtilityLink() As String
			Get
				Return myUtilityLink
			End Get
			Set(ByVal value As String)
				myUtilityLink = Value
			End Set
		End Property

		Public Property OnlineHelpUrl() As String
			Get
				Return myOnlineHelpUrl
			End Get
			Set(ByVal value As String)
				myOnlineHelpUrl = Value
			End Set
		End Property

		Public Property DriverUrl() As String
			Get
				Return myDriverUrl
			End Get
			Set(ByVal value As String)
				myDriverUrl = Value
			End Set
		End Property

		Public Sub New()
			mySiteName = ""
			myInfo = ""
			myProductHelpUrl = ""
			myCorpUrl = ""
			mySupplyInfo = ""
			myPhoneNumber = ""
			myEmailAddress = ""
			myUtilityLink = ""
			myOnlineHelpUrl = ""
			myDriverUrl = ""
		End Sub

		Public Function Copy() As CGeneralContact
			Dim ret As New CGeneralContact()
			With ret
				.SiteName = Me.SiteName
				.Info = Me.Info
				.ProductHelpUrl = Me.ProductHelpUrl
				.CorpUrl = Me.CorpUrl
				.SupplyInfo = Me.SupplyInfo
				.PhoneNumber = Me.PhoneNumber
				.EmailAddress = Me.EmailAddress
				.UtilityLink = Me.UtilityLink
				.OnlineHelpUrl = Me.OnlineHelpUrl
				.DriverUrl = Me.DriverUrl
			End With
			Return ret
		End Function

		''' <summary>
		''' Ordinal, case-sensitive comparison of all ten strings. "" and Nothing are not equal, and
		''' a Nothing argument throws NullReferenceException.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CGeneralContact) As Boolean
			With objInfo
				If SiteName.Equals(.SiteName) = False Then Return False
				If Info.Equals(.Info) = False Then Return False
				If ProductHelpUrl.Equals(.ProductHelpUrl) = False Then Return False
				If CorpUrl.Equals(.CorpUrl) = False Then Return False
				If SupplyInfo.Equals(.SupplyInfo) = False Then Return False
				If PhoneNumber.Equals(.PhoneNumber) = False Then Return False
				If EmailAddress.Equals(.EmailAddress) = False Then Return False
				If UtilityLink.Equals(.UtilityLink) = False Then Return False
				If OnlineHelpUrl.Equals(.OnlineHelpUrl) = False Then Return False
				If DriverUrl.Equals(.DriverUrl) = False Then Return False
			End With
			Return True
		End Function
	End Class

	' ------ HDDオプション ------ 
	<System.Xml.Serialization.XmlType(TypeName:="Option")> _
	Public Class CLoadingOption
		''' <summary>
		''' Installed hardware options, serialized under the XML type name "Option". InputUnit and
		''' OutputUnit are written as the elements "Input" and "Output". The constructor creates
		''' every nested object and sets every string to "", since Copy, Equals and
		''' IsSupportHddFunction call members on them without Nothing checks.
		''' </summary>
		Private myHdd As Parameter.CHdd	' HDD
		Private mySsd As Parameter.CSsd	' SSD
		Private myMemory As Parameter.CMemory	' Memory
		Private myDuplex As Parameter.CDuplex	' Duplex
		Private myAdf As Parameter.CAdf	' Document Process Device (ADF)　※ADF, ADF複写, DADF
		Private myInputUnit As Parameter.CInputUnit	' Input Unit  
		Private myOutputUnit As Parameter.COutputUnit	' Output Unit

		Private myKmrds As String
		Private myExternalTrackManagementDevice As String  'Added 2010.04.19 PPF16_ExternalTrackManagementDeviceMode
		Private myKeyCounter As String  'Added 2010.10.13 No.4719 PPF16_KeyCounter_Scribe_Setting

		''' <summary>
		''' Com_On and Com_Off are the two values used by the On/Off fields below. The setters do
		''' not enforce them, and the constructor default "" equals neither.
		''' </summary>
		Public Const Com_On As String = "On"
		Public Const Com_Off As String = "Off"

		Private myCardAuthenticationDevice As String  ' false=未装着 true=装着。  'Added 2010.02.12 No.4451 SSA_CardAuthenticationDevice
		Private myBiometricAuthenticationDevice As String  ' On=装着 Off=未装着。  'Added 2015.04.22 PDS3-1066 Design_Additional_Support_BioMini(V501760)
		Private myLoadableDevice As String  ' On=有効 Off=無効。  'Added 2014.12.11 PDS3-1302 Conditional_Select_of_Loadable_Device(V501740)
		Private myEnableCardType As Parameter.CEnableCardType  'Added 2014.03.19 PDS3-363 Enable_Disable_of_CardOptionMenu_V4.6

		'
		'修正日   : 20110407
		'修正理由: CardAuthenticationDevice,CardTypeEnableX,BiometricAuthenticationDevice,BiometricAuthDeviceTypeのタグを追加  PPF19 addition Adjustabllity2010 Spec_No.4817
		'---start---
		Private myBiometricAuthDeviceType As String	 'Added 2015.05.13 PDS3-1067 AIRLBS001_Reservation_DivideBioOption_AP_by_Product_Spcific(V501760)
		'---end-----


		''' <summary>
		''' HDD
		''' </summary>
		Public Property Hdd() As Parameter.CHdd
			Get
				Return myHdd
			End Get
			Set(ByVal value As Parameter.CHdd)
				myHdd = value
			End Set
		End Property

		''' <summary>
		''' SSD
		''' </summary>
		Public Property Ssd() As Parameter.CSsd
			Get
				Return mySsd
			End Get
			Set(ByVal value As Parameter.CSsd)
				mySsd = value
			End Set
		End Property

		''' <summary>
		''' Memory
		''' </summary>
		Public Property Memory() As Parameter.CMemory
			Get
				Return myMemory
			End Get
			Set(ByVal value As Parameter.CMemory)
				myMemory = value
			End Set
		End Property

		''' <summary>
		''' Duplex
		''' </summary>
		Public Property Duplex() As Parameter.CDuplex
			Get
				Return myDuplex
			End Get
			Set(ByVal value As Parameter.CDuplex)
				myDuplex = value
			End Set
		End Property

		''' <summary>
		''' Document Process Device (ADF)　※ADF, ADF複写, DADF
		''' </summary>
		Public Property Adf() As Parameter.CAdf
			Get
				Return myAdf
			End Get
			Set(ByVal value As Parameter.CAdf)
				myAdf = value
			End Set
		End Property

		''' <summary>
		''' Input Unit  
		''' </summary>
		<System.Xml.Serialization.XmlElement(ElementName:="Input")> _
		Public Property InputUnit() As Parameter.CInputUnit
			Get
				Return myInputUnit
			End Get
			Set(ByVal value As Parameter.CInputUnit)
				myInputUnit = value
			End Set
		End Property

		''' <summary>
		''' Output Unit
		''' </summary>
		<System.Xml.Serialization.XmlElement(ElementName:="Output")> _
		Public Property OutputUnit() As Parameter.COutputUnit
			Get
				Return myOutputUnit
			End Get
			Set(ByVal value As Parameter.COutputUnit)
				myOutputUnit = value
			End Set
		End Property

		Public Property Kmrds() As String
			Get
				Return myKmrds
			End Get
			Set(ByVal value As String)
				myKmrds = value
			End Set
		End Property

		'   追加:2010/04/19 PPF16_ExternalTrackManagementDeviceMode
		Public Property ExternalTrackManagementDevice() As String
			Get
				Return myExternalTrackManagementDevice
			End Get
			Set(ByVal Value As String)
				myExternalTrackManagementDevice = Value
			End Set
		End Property

		'   追加:2010/10/13 No.4719 PPF16_KeyCounter_Scribe_Setting
		Public Property KeyCounter() As String
			Get
				Return myKeyCounter
			End Get
			Set(ByVal Value As String)
				myKeyCounter = Value
			End Set
		End Property

		' true=装着 false=未装着。  'Added 2010.02.12 No.4451 SSA_CardAuthenticationDevice
		Public Property CardAuthenticationDevice() As String
			Get
				Return myCardAuthenticationDevice
			End Get
			Set(ByVal Value As String)
				myCardAuthenticationDevice = Value
			End Set
		End Property

		'Added 2015.04.22 PDS3-1066 Design_Additional_Support_BioMini(V501760)
		' On=有効 Off=無効。  
		Public Property BiometricAuthenticationDevice() As String
			Get
				Return myBiometricAuthenticationDevice
			End Get
			Set(ByVal value As String)
				myBiometricAuthenticationDevice = value
			End Set
		End Property

		'Added 2014.12.11 PDS3-1302 Conditional_Select_of_Loadable_Device(V501740)
		' On=有効 Off=無効。 
		Public Property LoadableDevice() As String
			Get
				Return myLoadableDevice
			End Get
			Set(ByVal value As String)
				myLoadableDevice = value
			End Set
		End Property

		'Added 2014.03.19 PDS3-363 Enable_Disable_of_CardOptionMenu_V4.6
		<System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
		Public Property EnableCardType() As Parameter.CEnableCardType
			Get
				Return myEnableCardType
			End Get
			Set(ByVal value As Parameter.CEnableCardType)
				myEnableCardType = value
			End Set
		End Property

		'Added 2015.05.13 PDS3-1067 AIRLBS001_Reservation_DivideBioOption_AP_by_Product_Spcific(V501760)
		Public Property BiometricAuthDeviceType() As String
			Get
				Return myBiometricAuthDeviceType
			End Get
			Set(ByVal value As String)
				myBiometricAuthDeviceType = value
			End Set
		End Property


		Public Sub New()
			Me.myHdd = New Parameter.CHdd()
			Me.mySsd = New Parameter.CSsd()
			Me.myMemory = New Parameter.CMemory()
			Me.myDuplex = New Parameter.CDuplex()
			Me.myAdf = New Parameter.CAdf()
			Me.myInputUnit = New Parameter.CInputUnit()
			Me.myOutputUnit = New Parameter.COutputUnit()

			Me.myKmrds = ""
			myExternalTrackManagementDevice = ""  'Added 2010.04.19 PPF16_ExternalTrackManagementDeviceMode
			myKeyCounter = "" 'Added 2010.10.13 No.4719 PPF16_KeyCounter_Scribe_Setting
			myCardAuthenticationDevice = ""  'Added 2010.02.12  No.4451 SSA_CardAuthenticationDevice
			myBiometricAuthenticationDevice = ""  'Added 2015.04.22 PDS3-1066 Design_Additional_Support_BioMini(V501760)
			myLoadableDevice = ""  'Added 2014.12.11 PDS3-1302 Conditional_Select_of_Loadable_Device(V501740)
			myEnableCardType = New Parameter.CEnableCardType   'Added 2014.03.19 PDS3-363 Enable_Disable_of_CardOptionMenu_V4.6

			myBiometricAuthDeviceType = ""   'Added 2015.05.13 PDS3-1067 AIRLBS001_Reservation_DivideBioOption_AP_by_Product_Spcific(V501760)
		End Sub

		''' <summary>
		''' The hardware objects and EnableCardType are copied through their own Copy, while strings
		''' are assigned directly because they are immutable. Any of these set to Nothing makes this
		''' throw NullReferenceException.
		''' </summary>
		Public Function Copy() As CLoadingOption
			Dim ret As New CLoadingOption()
			With ret
				.Hdd = Me.Hdd.Copy()
				.Ssd = Me.Ssd.Copy()
				.Memory = Me.Memory.Copy()
				.Duplex = Me.Duplex.Copy()
				.Adf = Me.Adf.Copy()
				.InputUnit = Me.InputUnit.Copy()
				.OutputUnit = Me.OutputUnit.Copy()

				.Kmrds = Me.Kmrds
				.ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice   'Added 2010.04.19 PPF16_ExternalTrackManagementDeviceMode
				.KeyCounter = Me.KeyCounter   'Added 2010.10.13 No.4719 PPF16_KeyCounter_Scribe_Setting
				.CardAuthenticationDevice = Me.CardAuthenticationDevice   'Added 2010.02.12  No.4451 SSA_CardAuthenticationDevice
				.BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice  'Added 2015.04.22 PDS3-1066 Design_Additional_Support_BioMini(V501760)
				.LoadableDevice = Me.LoadableDevice		'Added 2014.12.11 PDS3-1302 Conditional_Select_of_Loadable_Device(V501740)
				.EnableCardType = Me.EnableCardType.Copy()   'Added 2014.03.19 PDS3-363 Enable_Disable_of_CardOptionMenu_V4.6
				.BiometricAuthDeviceType = Me.BiometricAuthDeviceType	'Added 2015.05.13 PDS3-1067 AIRLBS001_Reservation_DivideBioOption_AP_by_Product_Spcific(V501760)
			End With
			Return ret
		End Function


		''' <summary>
		''' Same rules as CDeviceGeneralInfo.Equals: strings compare ordinally and case-sensitively,
		''' so "On" and "on" differ. A Nothing argument, or a Nothing field on this side, throws
		''' NullReferenceException.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CLoadingOption) As Boolean
			With objInfo
				If Me.Hdd.Equals(.Hdd) = False Then Return False
				If Me.Ssd.Equals(.Ssd) = False Then Return False
				If Me.Memory.Equals(.Memory) = False Then Return False
				If Me.Duplex.Equals(.Duplex) = False Then Return False
				If Me.Adf.Equals(.Adf) = False Then Return False
				If Me.InputUnit.Equals(.InputUnit) = False Then Return False
				If Me.OutputUnit.Equals(.OutputUnit) = False Then Return False

				If Me.Kmrds.Equals(.Kmrds) = False Then Return False
				If Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) = False Then Return False '   追加:2010/04/19 PPF16_ExternalTrackManagementDeviceMode
				If Me.KeyCounter.Equals(.KeyCounter) = False Then Return False    'Added 2010.10.13 No.4719 PPF16_KeyCounter_Scribe_Setting
				If Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) = False Then Return False  ' true=装着 false=未装着。  'Added 2010.02.12 No.4451 SSA_CardAuthenticationDevice
				If Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) = False Then Return False	 'Added 2015.04.22 PDS3-1066 Design_Additional_Support_BioMini(V501760)
				If Me.LoadableDevice.Equals(.LoadableDevice) = False Then Return False 'Added 2014.12.11  PDS3-1302	Conditional_Select_of_Loadable_Device(V501740)
				If Me.EnableCardType.Equals(.EnableCardType) = False Then Return False   'Added 2014.03.19 PDS3-363 Enable_Disable_of_CardOptionMenu_V4.6
				If Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) = False Then Return False	'Added 2015.05.13 PDS3-1067 AIRLBS001_Reservation_DivideBioOption_AP_by_Product_Spcific(V501760)
			End With
			Return True
		End Function

		''' <summary>
		''' True when the HDD reports itself installed, otherwise only when the SSD type is exactly
		''' Ssd1G. Every other SSD type gives False when no HDD is installed. The HDD is checked
		''' first, so the SSD is not consulted when an HDD is present.
		''' </summary>
		Public Function IsSupportHddFunction() As Boolean
			If Me.myHdd.IsInstalled Then Return True
			If (Me.mySsd.GetSsdType() = Parameter.CSsd.SsdTypeEnum.Ssd1G) Then Return True
			Return False
		End Function

	End Class

	' ------　追加　センサー項目 　------ 
	Public Class CSensor
		''' <summary>
		''' Sensor colour mode. With no XmlType attribute, XmlSerializer uses the class name CSensor
		''' as the type name. A new instance defaults to "FullColor", so it reports IsColor True
		''' until ColorSpace is changed.
		''' </summary>
		Private Const COLORSPACE_COLOR As String = "FullColor"
		Private myColorSpace As String
		Public Property ColorSpace() As String
			Get
				Return myColorSpace
			End Get
			Set(ByVal value As String)
				myColorSpace = value
			End Set
		End Property
		Public Sub New()
			myColorSpace = COLORSPACE_COLOR
		End Sub
		Public Function Copy() As CSensor
			Dim ret As New CSensor()
			ret.ColorSpace = Me.ColorSpace
			Return ret
		End Function
		Public Overloads Function Equals(ByVal objInfo As CSensor) As Boolean
			' Ordinal and case-sensitive. A ColorSpace of Nothing on this instance throws
			' NullReferenceException, while Nothing on the argument just returns False.
			If Me.ColorSpace.Equals(objInfo.ColorSpace) = False Then Return False
			Return True
		End Function

		''' <summary>
		''' True only for the exact string "FullColor". Nothing, "", "fullcolor" and any other text
		''' all give False.
		''' </summary>
		Public ReadOnly Property IsColor() As Boolean
			Get
				If (myColorSpace Is Nothing OrElse "".Equals(myColorSpace)) Then Return False
				If COLORSPACE_COLOR.Equals(myColorSpace) Then Return True
				Return False
			End Get
		End Property
	End Class

End Namespace
