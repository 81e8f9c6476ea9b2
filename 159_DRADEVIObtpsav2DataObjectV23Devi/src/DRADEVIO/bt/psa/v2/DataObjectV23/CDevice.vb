' Holds one device's data in the DataObjectV23 form behind the IDevice interface: identifying
' strings, three CDeviceData blocks, admin and version info, and a constraints list. Every field
' starts with a value, so a new instance can be copied, compared or queried without Nothing checks
' on its own fields. Copy builds a new device from copies of each nested object, and Clone returns
' that copy for IDevice. The helper methods read nested settings: market area and Fls from
' DeviceData, and entry counts from the address collections of DeviceDataB02.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v2.DataObjectV23
	''' <summary>
	''' Serialized into the XML namespace "DataObject"; the public read/write properties below are
	''' what XmlSerializer writes and reads.
	''' </summary>
	<XmlType(Namespace:="DataObject")> _
	Public Class CDevice
		Implements IDevice

		Private myModelName As String = ""
		Private myHostAddress As String = ""
		Private myMacAddress As String = ""
		Private mySysObjectId As String = ""
		Private mySysName As String = ""
		Private myFWVersion As String = ""
		''' <summary>
		''' The three CDeviceData fields are separate instances. The setters accept any value,
		''' including Nothing, and only the Get*Count methods test for Nothing before reading.
		''' </summary>
		Private myDeviceData As Device.CDeviceData = New Device.CDeviceData
		Private myDeviceDataB01 As Device.CDeviceData = New Device.CDeviceData
		Private myDeviceDataB02 As Device.CDeviceData = New Device.CDeviceData
		Private myAdminDeviceInfo As Device.CDeviceAdminInfo = New Device.CDeviceAdminInfo
		Private myDeviceVersionInf As Device.CDeviceVersionInf = New Device.CDeviceVersionInf
		Private myConstraintsDataList As Device.CConstraintsDataList = New Device.CConstraintsDataList

		Public Property ModelName() As String Implements IDevice.ModelName
			Get
				Return myModelName
			End Get
			Set(ByVal Value As String)
				myModelName = Value
			End Set
		End Property

		Public Property HostAddress() As String Implements IDevice.HostAddress
			Get
				Return myHostAddress
			End Get
			Set(ByVal Value As String)
				myHostAddress = Value
			End Set
		End Property

		Public Property MacAddress() As String Implements IDevice.MacAddress
			Get
				Return myMacAddress
			End Get
			Set(ByVal Value As String)
				myMacAddress = Value
			End Set
		End Property

		Public Property SysObjectId() As String Implements IDevice.SysObjectId
			Get
				Return mySysObjectId
			End Get
			Set(ByVal Value As String)
				mySysObjectId = Value
			End Set
		End Property

		Public Property SysName() As String Implements IDevice.SysName
			Get
				Return mySysName
			End Get
			Set(ByVal Value As String)
				mySysName = Value
			End Set
		End Property

		Public Property FWVersion() As String Implements IDevice.FWVersion
			Get
				Return myFWVersion
			End Get
			Set(ByVal Value As String)
				myFWVersion = Value
			End Set
		End Property

		Public Property DeviceData() As Device.CDeviceData
			Get
				Return myDeviceData
			End Get
			Set(ByVal Value As Device.CDeviceData)
				myDeviceData = Value
			End Set
		End Property

		Public Property DeviceDataB01() As Device.CDeviceData
			Get
				Return myDeviceDataB01
			End Get
			Set(ByVal Value As Device.CDeviceData)
				myDeviceDataB01 = Value
			End Set
		End Property

		Public Property DeviceDataB02() As Device.CDeviceData
			Get
				Return myDeviceDataB02
			End Get
			Set(ByVal Value As Device.CDeviceData)
				myDeviceDataB02 = Value
			End Set
		End Property

		Public Property AdminDeviceInfo() As Device.CDeviceAdminInfo
			Get
				Return myAdminDeviceInfo
			End Get
			Set(ByVal Value As Device.CDeviceAdminInfo)
				myAdminDeviceInfo = Value
			End Set
		End Property

		Public Property DeviceVersionInf() As Device.CDeviceVersionInf
			Get
				Return myDeviceVersionInf
			End Get
			Set(ByVal Value As Device.CDeviceVersionInf)
				myDeviceVersionInf = Value
			End Set
		End Property

		Public Property ConstraintsDataList() As Device.CConstraintsDataList
			Get
				Return myConstraintsDataList
			End Get
			Set(ByVal Value As Device.CConstraintsDataList)
				myConstraintsDataList = Value
			End Set
		End Property

		Public Sub New()
		End Sub

		''' <summary>
		''' Strings are assigned as they are, since they are immutable. Each nested object is
		''' replaced by the result of its own Copy instead of being shared with the original.
		''' </summary>
		Public Function Copy() As CDevice
			Dim objInfo As New CDevice
			With objInfo
				.ModelName = ModelName
				.HostAddress = HostAddress
				.MacAddress = MacAddress
				.SysObjectId = SysObjectId
				.SysName = SysName
				.FWVersion = FWVersion
				.DeviceData = DeviceData.Copy
				.DeviceDataB01 = DeviceDataB01.Copy
				.DeviceDataB02 = DeviceDataB02.Copy
				.AdminDeviceInfo = AdminDeviceInfo.Copy
				.DeviceVersionInf = DeviceVersionInf.Copy
				.ConstraintsDataList = ConstraintsDataList.Copy
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Compares the six strings, then the six nested objects through their own Equals, and
		''' returns at the first difference. objInfo and this instance's fields must be non-Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CDevice) As Boolean
			With objInfo
				If Not ModelName.Equals(.ModelName) Then Return False
				If Not HostAddress.Equals(.HostAddress) Then Return False
				If Not MacAddress.Equals(.MacAddress) Then Return False
				If Not SysObjectId.Equals(.SysObjectId) Then Return False
				If Not SysName.Equals(.SysName) Then Return False
				If Not FWVersion.Equals(.FWVersion) Then Return False
				If Not DeviceData.Equals(.DeviceData) Then Return False
				If Not DeviceDataB01.Equals(.DeviceDataB01) Then Return False
				If Not DeviceDataB02.Equals(.DeviceDataB02) Then Return False
				If Not AdminDeviceInfo.Equals(.AdminDeviceInfo) Then Return False
				If Not DeviceVersionInf.Equals(.DeviceVersionInf) Then Return False
				If Not ConstraintsDataList.Equals(.ConstraintsDataList) Then Return False
			End With
			Return True
		End Function

		''' <summary>
		''' Reads only DeviceData, not the B01 or B02 blocks, and every link from DeviceAdminSetting
		''' to DeviceGeneralInfo must be non-Nothing. Any value other than the three listed, such as
		''' "Asia", falls to Case Else and is reported as NorthAmerica.
		''' </summary>
		Public Function WhatIsMyMarketArea() As Device.Common.CEnumDefine.MarketAreaType
			Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.MarketArea
				Case "Japan"
					Return Device.Common.CEnumDefine.MarketAreaType.Japan
				Case "NorthAmerica"
					Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
				Case "Europe"
					Return Device.Common.CEnumDefine.MarketAreaType.Europe
				Case Else
					Return Device.Common.CEnumDefine.MarketAreaType.NorthAmerica
			End Select
		End Function

		''' <summary>
		''' Uses the same pattern: "Fls1" to "Fls6" map one to one, and anything else, for example
		''' "Fls7", is treated as Fls1.
		''' </summary>
		Public Function WhatIsMyFoolsCap() As Device.Common.CEnumDefine.FoolsCapType
			Select Case myDeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.Fls
				Case "Fls1"
					Return Device.Common.CEnumDefine.FoolsCapType.Fls1
				Case "Fls2"
					Return Device.Common.CEnumDefine.FoolsCapType.Fls2
				Case "Fls3"
					Return Device.Common.CEnumDefine.FoolsCapType.Fls3
				Case "Fls4"
					Return Device.Common.CEnumDefine.FoolsCapType.Fls4
				Case "Fls5"
					Return Device.Common.CEnumDefine.FoolsCapType.Fls5
				Case "Fls6"
					Return Device.Common.CEnumDefine.FoolsCapType.Fls6
				Case Else
					Return Device.Common.CEnumDefine.FoolsCapType.Fls1
			End Select
		End Function

		''' <summary>
		''' Satisfies IDevice by returning Copy as Object, so callers must cast the result back to
		''' CDevice.
		''' </summary>
		Public Function Clone() As Object Implements IDevice.Clone
			Return Copy()
		End Function

		''' <summary>
		''' Returns the same constant for every instance, so it identifies the data format rather
		''' than the device.
		''' </summary>
		Public Function Key() As String Implements IDevice.Key
			Return "DataObjectV23"
		End Function

		''' <summary>
		''' AndAlso stops at the first Nothing in the chain DeviceDataB02, Address, AbbrCollection,
		''' so a missing link yields 0 instead of an exception. Only DeviceDataB02 is consulted, and
		''' the next two methods use the same guard for their own collections.
		''' </summary>
		Public Function GetAbbrCount() As Integer Implements IDevice.GetAbbrCount
			Dim cnt As Integer = 0
			If DeviceDataB02 IsNot Nothing AndAlso DeviceDataB02.Address IsNot Nothing AndAlso DeviceDataB02.Address.AbbrCollection IsNot Nothing Then
				cnt = DeviceDataB02.Address.AbbrCollection.GetEntryCount()
			End If
			Return cnt
		End Function

		Public Function GetGroupAbbrCount() As Integer Implements IDevice.GetGroupAbbrCount
			Dim cnt As Integer = 0
			If DeviceDataB02 IsNot Nothing AndAlso DeviceDataB02.Address IsNot Nothing AndAlso DeviceDataB02.Address.GroupAbbrCollection IsNot Nothing Then
				cnt = DeviceDataB02.Address.GroupAbbrCollection.GetEntryCount()
			End If
			Return cnt
		End Function

		Public Function GetProgramKeyCount() As Integer Implements IDevice.GetProgramKeyCount
			Dim cnt As Integer = 0
			If DeviceDataB02 IsNot Nothing AndAlso DeviceDataB02.Address IsNot Nothing AndAlso DeviceDataB02.Address.ProgramKeyCollection IsNot Nothing Then
				cnt = DeviceDataB02.Address.ProgramKeyCollection.GetEntryCount()
			End If
			Return cnt
		End Function
	End Class
End Namespace
