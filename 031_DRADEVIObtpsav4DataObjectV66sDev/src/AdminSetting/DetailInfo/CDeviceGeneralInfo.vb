Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
	''' <summary>
	''' General device information
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV66s.Device.AdminSetting.DetailInfo")> _
	Public Class CDeviceGeneralInfo

		''' <summary>
		''' The name of company.
		''' </summary>
		''' <remarks></remarks>
		Private myCompany As String = ""
		''' <summary>
		''' The name of company.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Company() As String
			Get
				Return myCompany
			End Get
			Set(ByVal value As String)
				myCompany = value
			End Set
		End Property

		''' <summary>
		''' OEM destination of where the product is shipped.
		''' </summary>
		''' <remarks></remarks>
		Private myOem As String = ""
		''' <summary>
		''' OEM destination of where the product is shipped.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Oem() As String
			Get
				Return myOem
			End Get
			Set(ByVal value As String)
				myOem = value
			End Set
		End Property

		''' <summary>
		''' The product name of device.
		''' </summary>
		''' <remarks></remarks>
		Private myProductName As String = ""
		''' <summary>
		''' The product name of device.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ProductName() As String
			Get
				Return myProductName
			End Get
			Set(ByVal value As String)
				myProductName = value
			End Set
		End Property

		''' <summary>
		''' Product code of device.
		''' </summary>
		''' <remarks></remarks>
		Private myProductID As String = ""
		''' <summary>
		''' Product code of device.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ProductID() As String
			Get
				Return myProductID
			End Get
			Set(ByVal value As String)
				myProductID = value
			End Set
		End Property

		''' <summary>
		''' Serial number of device.
		''' </summary>
		''' <remarks></remarks>
		Private mySerialNumber As String = ""
		''' <summary>
		''' Serial number of device.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SerialNumber() As String
			Get
				Return mySerialNumber
			End Get
			Set(ByVal value As String)
				mySerialNumber = value
			End Set
		End Property

		''' <summary>
		''' Value at output list file 0x81 mode.
		''' </summary>
		''' <remarks></remarks>
		Private myExternalIfMode As String = ""
		''' <summary>
		''' Value at output list file 0x81 mode.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ExternalIfMode() As String
			Get
				Return myExternalIfMode
			End Get
			Set(ByVal value As String)
				' The value is stored without being checked against ExternalIfMode_MODE1
				' ("Mode1"). Equals compares it case-sensitively, so "mode1" counts as different.
				myExternalIfMode = value
			End Set
		End Property

		''' <summary>
		''' Contact information of manufacturing company or OEM. 
		''' </summary>
		''' <remarks></remarks>
		Private myGeneralContact As New CGeneralContact
		''' <summary>
		''' The instance of Contact information of manufacturing company or OEM. 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property GeneralContact() As CGeneralContact
			Get
				Return myGeneralContact
			End Get
			Set(ByVal value As CGeneralContact)
				' Must not be set to Nothing, because both Copy and Equals call members on this
				' object.
				myGeneralContact = value
			End Set
		End Property

		''' <summary>
		''' Contact information of user. 
		''' </summary>
		''' <remarks></remarks>
		Private myUserContanct As New CUserContanct
		''' <summary>
		''' The instance of Contact information of user. 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlElement(ElementName:="UserContact")> _
		Public Property UserContanct() As CUserContanct
			Get
				' The XmlElement attribute fixes the XML name as "UserContact". Renaming the
				' property leaves serialized output unchanged, but changing ElementName stops
				' existing XML from reading back into this property.
				Return myUserContanct
			End Get
			Set(ByVal value As CUserContanct)
				myUserContanct = value
			End Set
		End Property

		Private myTime As New psa.v4.DataObjectV66s.Device.Common.CCommonTime
		''' <summary>
		''' Device Time.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>
		''' mandatory [When SelectableDevice is set to ImageController]</remarks>
		Public Property Time() As psa.v4.DataObjectV66s.Device.Common.CCommonTime
			Get
				Return myTime
			End Get
			Set(ByVal value As psa.v4.DataObjectV66s.Device.Common.CCommonTime)
				' Must not be set to Nothing, because Copy calls Time.Copy and Equals calls
				' Time.Equals.
				myTime = value
			End Set
		End Property

		''' <summary>
		''' Value of GreekEnable
		''' </summary>
		''' <remarks></remarks>
		Private myGreekEnable As String = ""
		''' <summary>
		''' Value of GreekEnable
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>
		''' optional [When SelectableDevice is set to Controller]
		''' </remarks>
		Public Property GreekEnable() As String
			Get
				Return myGreekEnable
			End Get
			Set(ByVal value As String)
				' This is a string, not a Boolean, so any text is stored. Values that differ only
				' in case or spelling are unequal under Equals.
				myGreekEnable = value
			End Set
		End Property


		''' <summary>
		''' Value of HebrewEnable
		''' </summary>
		''' <remarks></remarks>
		Private myHebrewEnable As String = ""
		''' <summary>
		''' Value of HebrewEnable
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>
		''' optional [When SelectableDevice is set to Controller]
		''' </remarks>
		Public Property HebrewEnable() As String
			Get
				Return myHebrewEnable
			End Get
			Set(ByVal value As String)
				' Same handling as GreekEnable: the raw text is stored and is compared
				' case-sensitively.
				myHebrewEnable = value
			End Set
		End Property

		''' <summary>
		''' The Japan market area
		''' </summary>
		''' <remarks></remarks>
		Public Const MarketArea_Japan = "Japan"
		''' <summary>
		''' The North America market area
		''' </summary>
		''' <remarks></remarks>
		Public Const MarketArea_NorthAmerica = "NorthAmerica"
		''' <summary>
		''' The Europe market area
		''' </summary>
		''' <remarks></remarks>
		Public Const MarketArea_Europe = "Europe"


		'ForDebug DevMarketAreaInfo[START]
		''' <summary>
		''' The Japan market area
		''' </summary>
		''' <remarks></remarks>
		Public Const MarketArea2_Japan = "Japan"
		''' <summary>
		''' The North America market area
		''' </summary>
		''' <remarks></remarks>
		Public Const MarketArea2_NorthAmerica = "NorthAmerica"
		''' <summary>
		''' The Europe market area
		''' </summary>
		''' <remarks></remarks>
		Public Const MarketArea2_Europe = "Europe"
		''' <summary>
		''' The Others1 market area
		''' </summary>
		''' <remarks></remarks>
		Public Const MarketArea2_Others1 = "Others1"
		''' <summary>
		''' The Others2 market area
		''' </summary>
		''' <remarks></remarks>
		Public Const MarketArea2_Others2 = "Others2"
		''' <summary>
		''' The Others3 market area
		''' </summary>
		''' <remarks></remarks>
		Public Const MarketArea2_Others3 = "Others3"
		''' <summary>
		''' The Others4 market area
		''' </summary>
		''' <remarks></remarks>
		Public Const MarketArea2_Others4 = "Others4"
		''' <summary>
		''' The Others5 market area
		''' </summary>
		''' <remarks></remarks>
		Public Const MarketArea2_Others5 = "Others5"

		''' <summary>
		''' The Fls1 market area
		''' </summary>
		''' <remarks></remarks>
		Public Const Fls_Fls1 = "Fls1"
		''' <summary>
		''' The Fls2 market area
		''' </summary>
		''' <remarks></remarks>
		Public Const Fls_Fls2 = "Fls2"
		''' <summary>
		''' The Fls3 market area
		''' </summary>
		''' <remarks></remarks>
		Public Const Fls_Fls3 = "Fls3"
		''' <summary>
		''' The Fls4 market area
		''' </summary>
		''' <remarks></remarks>
		Public Const Fls_Fls4 = "Fls4"
		''' <summary>
		''' The Fls5 market area
		''' </summary>
		''' <remarks></remarks>
		Public Const Fls_Fls5 = "Fls5"
		''' <summary>
		''' The Fls6 market area
		''' </summary>
		''' <remarks></remarks>
		Public Const Fls_Fls6 = "Fls6"
		'ForDebug DevMarketAreaInfo[END]

		'Constant For FaxMarketArea[START]
		''' <summary>
		''' The JP Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_JP As String = "JP"
		''' <summary>
		''' The AU Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_AU As String = "AU"
		''' <summary>
		''' The NZ Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_NZ As String = "NZ"
		''' <summary>
		''' The EU Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_EU As String = "EU"
		''' <summary>
		''' The DE Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_DE As String = "DE"
		''' <summary>
		''' The GB Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_GB As String = "GB"
		''' <summary>
		''' The FR Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_FR As String = "FR"
		''' <summary>
		''' The CH Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_CH As String = "CH"
		''' <summary>
		''' The NL Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_NL As String = "NL"
		''' <summary>
		''' The BE Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_BE As String = "BE"
		''' <summary>
		''' The BR Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_BR As String = "BR"
		''' <summary>
		''' The AT Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_AT As String = "AT"
		''' <summary>
		''' The NO Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_NO As String = "NO"
		''' <summary>
		''' The SE Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_SE As String = "SE"
		''' <summary>
		''' The FI Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_FI As String = "FI"
		''' <summary>
		''' The IE Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_IE As String = "IE"
		''' <summary>
		''' The DK Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_DK As String = "DK"
		''' <summary>
		''' The IT Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_IT As String = "IT"
		''' <summary>
		''' The ES Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_ES As String = "ES"
		''' <summary>
		''' The PT Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_PT As String = "PT"
		''' <summary>
		''' The PL Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_PL As String = "PL"
		''' <summary>
		''' The ZA Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_ZA As String = "ZA"
		''' <summary>
		''' The TW Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_TW As String = "TW"
		''' <summary>
		''' The SA Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_SA As String = "SA"
		''' <summary>
		''' The CN Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_CN As String = "CN"
		''' <summary>
		''' The MY Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_MY As String = "MY"
		''' <summary>
		''' The SG Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_SG As String = "SG"
		''' <summary>
		''' The KR Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_KR As String = "KR"
		''' <summary>
		''' The US Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_US As String = "US"
		''' <summary>
		''' The CA Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_CA As String = "CA"
		''' <summary>
		''' The AR Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_AR As String = "AR"
		''' <summary>
		''' The HK Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_HK As String = "HK"
		''' <summary>
		''' The OT Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_OT As String = "OT"
		''' <summary>
		''' The VN Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_VN As String = "VN"
		''' <summary>
		''' The PH Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_PH As String = "PH"
		''' <summary>
		''' The RU Market area
		''' </summary>
		''' <remarks></remarks>
		Public Const FaxMarketArea_RU As String = "RU"
		'Constant For FaxMarketArea[END]

		''' <summary>
		''' The mode1
		''' </summary>
		''' <remarks></remarks>
		Public Const ExternalIfMode_MODE1 = "Mode1"

		''' <summary>
		''' The location where this device is used.
		''' </summary>
		''' <remarks></remarks>
		Private myMarketArea As String = ""
		''' <summary>
		''' The location where this device is used.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MarketArea() As String
			Get
				Return myMarketArea
			End Get
			Set(ByVal value As String)
				' The value is not checked against the MarketArea_ constants. Any string,
				' including "", is stored as given.
				myMarketArea = value
			End Set
		End Property

		'ForDebug DevMarketAreaInfo[START]
		''' <summary>
		''' The location where this device is used.
		''' </summary>
		''' <remarks></remarks>
		Private myMarketArea2 As String = ""
		''' <summary>
		''' The location where this device is used.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property MarketArea2() As String
			Get
				Return myMarketArea2
			End Get
			Set(ByVal value As String)
				' The value is not checked against the MarketArea2_ constants, which add Others1
				' to Others5. Any string is stored.
				myMarketArea2 = value
			End Set
		End Property
		'ForDebug DevMarketAreaInfo[END]

		'Constant For FaxMarketArea[START]
		''' <summary>
		''' The Market area of Fax
		''' </summary>
		''' <remarks></remarks>
		Private myFaxMarketArea As String = ""
		''' <summary>
		''' The Market area of Fax
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property FaxMarketArea() As String
			Get
				Return myFaxMarketArea
			End Get
			Set(ByVal value As String)
				' Only the two-letter FaxMarketArea_ codes are declared here, but the setter
				' stores any string unchanged, whatever its length or case.
				myFaxMarketArea = value
			End Set
		End Property
		'Constant For FaxMarketArea[END]

		''' <summary>
		''' The FLS mode
		''' </summary>
		''' <remarks></remarks>
		Private myFls As String = ""
		''' <summary>
		''' The FLS mode
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Fls() As String
			Get
				Return myFls
			End Get
			Set(ByVal value As String)
				' The value is not checked against Fls_Fls1 to Fls_Fls6.
				myFls = value
			End Set
		End Property

		''' <summary>
		''' Is 8K installed on the device.
		''' </summary>
		''' <remarks></remarks>
		Private myType8K As String = ""
		''' <summary>
		''' Is 8K installed on the device.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Type8K() As String
			Get
				Return myType8K
			End Get
			Set(ByVal value As String)
				' This is a string, not a Boolean, and no constants for it are declared here. The
				' raw text is stored and compared.
				myType8K = value
			End Set
		End Property

		''' <summary>
		''' Is 16K installed on the device.
		''' </summary>
		''' <remarks></remarks>
		Private myType16K As String = ""
		''' <summary>
		''' Is 16K installed on the device.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Type16K() As String
			Get
				Return myType16K
			End Get
			Set(ByVal value As String)
				' Same handling as Type8K: raw text, compared case-sensitively.
				myType16K = value
			End Set
		End Property

		''' <summary>
		''' List of version information 
		''' </summary>
		''' <remarks></remarks>
		Private myVersionList As New CVersionCollection
		''' <summary>
		''' List of version information 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property VersionList() As CVersionCollection
			Get
				Return myVersionList
			End Get
			Set(ByVal value As CVersionCollection)
				' Must not be set to Nothing, because Copy calls VersionList.Copy and Equals calls
				' VersionList.Equals.
				myVersionList = value
			End Set
		End Property

		''' <summary>
		''' Unique identifier of the device.
		''' </summary>
		''' <remarks></remarks>
		Private myDeviceID As String = ""
		''' <summary>
		''' Unique identifier of the device.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property DeviceID() As String
			Get
				Return myDeviceID
			End Get
			Set(ByVal value As String)
				' The value is stored as given. Equals compares it like every other field rather
				' than treating it as a key.
				myDeviceID = value
			End Set
		End Property

		''' <summary>
		''' Kept public and parameterless for XmlSerializer. Every string starts as "" and every
		''' nested object is created, so Copy and Equals work on a fresh instance.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Perform deep copy. 
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CDeviceGeneralInfo
			' Strings are immutable, so assigning the same reference is enough for them.
			' GeneralContact, UserContanct, Time and VersionList go through their own Copy, so the
			' copy shares no mutable member with this instance.
			Dim copyInstance As New CDeviceGeneralInfo
			With copyInstance
				.Company = Me.Company
				.Oem = Me.Oem
				.ProductName = Me.ProductName
				.ProductID = Me.ProductID
				.SerialNumber = Me.SerialNumber
				.ExternalIfMode = Me.ExternalIfMode
				' GeneralContact, UserContanct, Time and VersionList must all be non-Nothing here,
				' because Copy is called on each of them.
				.GeneralContact = Me.GeneralContact.Copy
				.UserContanct = Me.UserContanct.Copy
				.Time = Me.Time.Copy
				.GreekEnable = Me.GreekEnable
				.HebrewEnable = Me.HebrewEnable
				' MarketArea and MarketArea2 are copied and compared as separate fields. This
				' holds even though their constant sets share the values "Japan", "NorthAmerica"
				' and "Europe".
				.MarketArea = Me.MarketArea
				'ForDebug DevMarketAreaInfo[START]
				.MarketArea2 = Me.MarketArea2
				'ForDebug DevMarketAreaInfo[END]
				.FaxMarketArea = Me.FaxMarketArea
				.Fls = Me.Fls
				.Type8K = Me.Type8K
				.Type16K = Me.Type16K
				.VersionList = Me.VersionList.Copy
				' DeviceID is copied like any other field. The result compares equal to the
				' original and does not get a new identity.
				.DeviceID = Me.DeviceID
			End With
			Return copyInstance
		End Function

		''' <summary>
		''' Compare 2 object values. 
		''' </summary>
		''' <param name="objInfo">Input data for inspection.</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CDeviceGeneralInfo) As Boolean
			' objInfo must not be Nothing. Every member of this instance must also be non-Nothing,
			' because each test calls Equals on this instance's value. String.Equals is ordinal
			' and case-sensitive, so "japan" does not match MarketArea_Japan.
			With objInfo
				'The name of company.
				If Not Me.Company.Equals(.Company) Then Return False
				'OEM destination of where the product is shipped.
				If Not Me.Oem.Equals(.Oem) Then Return False
				'The product name of device.
				If Not Me.ProductName.Equals(.ProductName) Then Return False
				'Product code of device.
				If Not Me.ProductID.Equals(.ProductID) Then Return False
				'Serial number of device.
				If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
				'Value at output list file 0x81 mode.
				If Not Me.ExternalIfMode.Equals(.ExternalIfMode) Then Return False
				'Contact information of manufacturing company or OEM
				If Not Me.GeneralContact.Equals(.GeneralContact) Then Return False
				'Contact information of user. 
				If Not Me.UserContanct.Equals(.UserContanct) Then Return False
				'Device Time.
				If Not Me.Time.Equals(.Time) Then Return False
				'Value of GreekEnable
				If Not Me.GreekEnable.Equals(.GreekEnable) Then Return False
				'Value of HebrewEnable
				If Not Me.HebrewEnable.Equals(.HebrewEnable) Then Return False
				'The location where this device is used.
				If Not Me.MarketArea.Equals(.MarketArea) Then Return False
				'ForDebug DevMarketAreaInfo[START]
				'The location where this device is used.
				If Not Me.MarketArea2.Equals(.MarketArea2) Then Return False
				'ForDebug DevMarketAreaInfo[END]
				'The Market area of Fax
				If Not Me.FaxMarketArea.Equals(.FaxMarketArea) Then Return False
				'The FLS mode
				If Not Me.Fls.Equals(.Fls) Then Return False
				'Is 8K installed on the device.
				If Not Me.Type8K.Equals(.Type8K) Then Return False
				'Is 16K installed on the device.
				If Not Me.Type16K.Equals(.Type16K) Then Return False
				'List of version information 
				If Not Me.VersionList.Equals(.VersionList) Then Return False
				'Unique identifier of the device. 
				If Not Me.DeviceID.Equals(.DeviceID) Then Return False
			End With

			' This is reached only when all nineteen members match. A shared DeviceID alone does
			' not make two objects equal.
			Return True
		End Function

	End Class

End Namespace
