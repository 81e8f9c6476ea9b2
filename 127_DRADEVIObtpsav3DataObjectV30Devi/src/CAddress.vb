' Groups a device's address data into one XML-serializable object: three address collections
' (abbreviated, group and program key), a configuration for each of them, a default address
' setting and a copy configuration. Every member starts as a new, empty object, so a fresh
' instance has no Nothing members. Copy builds a new instance from each member's own Copy, and
' Equals walks the same eight members in the same order, stopping at the first one that differs.
Imports DRADEVIO.bt.psa.v3.PSLibrary.Utility

#Region " CAddress "

'================================================================================
' Address information
'================================================================================
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device")> _
Public Class CAddress

	'-----------------------------------------------
	' Private Members
	'-----------------------------------------------
       ''' <summary>
       ''' Abbreviated addresses
       ''' </summary>
       ''' <remarks></remarks>
	Private myAbbrCollection As New Address.CAbbrCollection
       ''' <summary>
       ''' Group addresses
       ''' </summary>
       ''' <remarks></remarks>
	Private myGroupAbbrCollection As New Address.CGroupAbbrCollection
       ''' <summary>
       ''' Program key addresses
       ''' </summary>
       ''' <remarks></remarks>
	Private myProgramKeyCollection As New Address.CProgramKeyCollection
       ''' <summary>
       ''' Abbreviated address configuration
       ''' </summary>
       ''' <remarks></remarks>
	Private myAbbrConfiguration As New Address.CAddressConfiguration
       ''' <summary>
       ''' Group address configuration
       ''' </summary>
       ''' <remarks></remarks>
	Private myGroupAbbrConfiguration As New Address.CAddressConfiguration
       ''' <summary>
       ''' Program key configuration
       ''' </summary>
       ''' <remarks></remarks>
	Private myProgramKeyConfiguration As New Address.CAddressConfiguration
       ''' <summary>
       ''' Default address setting
       ''' </summary>
       ''' <remarks></remarks>
	Private myDefulatAddressSetting As New Address.CDefulatAddressSetting
       ''' <summary>
       ''' Copy configuration
       ''' </summary>
       ''' <remarks></remarks>
	Private myCopyConfiguration As New Address.CCopyConfiguration

	'-----------------------------------------------
	' Public Properties
	'-----------------------------------------------
       ''' <summary>
       ''' Abbreviated addresses
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks></remarks>
	Public Property AbbrCollection() As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection
		Get
			' Getters hand out the stored object itself, so changing the returned collection
			' changes this instance; call Copy first when a separate snapshot is needed.
			' XmlSerializer writes each public read/write property under an element named after
			' the property.
			Return Me.myAbbrCollection
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection)
			' The setter accepts any value, including Nothing, but Copy and Equals then throw,
			' since they call members without checking.
			Me.myAbbrCollection = Value
		End Set
	End Property

       ''' <summary>
       ''' Group addresses
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks></remarks>
	Public Property GroupAbbrCollection() As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection
		Get
			Return Me.myGroupAbbrCollection
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CGroupAbbrCollection)
			Me.myGroupAbbrCollection = Value
		End Set
	End Property

       ''' <summary>
       ''' Program key addresses
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks></remarks>
	Public Property ProgramKeyCollection() As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection
		Get
			Return Me.myProgramKeyCollection
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CProgramKeyCollection)
			Me.myProgramKeyCollection = Value
		End Set
	End Property

       ''' <summary>
       ''' Abbreviated address configuration
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks></remarks>
	Public Property AbbrConfiguration() As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAddressConfiguration
		Get
			Return Me.myAbbrConfiguration
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAddressConfiguration)
			Me.myAbbrConfiguration = Value
		End Set
	End Property

       ''' <summary>
       ''' Group address configuration
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks></remarks>
	Public Property GroupAbbrConfiguration() As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAddressConfiguration
		Get
			Return Me.myGroupAbbrConfiguration
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAddressConfiguration)
			Me.myGroupAbbrConfiguration = Value
		End Set
	End Property

       ''' <summary>
       ''' Program key configuration
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks></remarks>
	Public Property ProgramKeyConfiguration() As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAddressConfiguration
		Get
			Return Me.myProgramKeyConfiguration
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAddressConfiguration)
			Me.myProgramKeyConfiguration = Value
		End Set
	End Property

       ''' <summary>
       ''' Default address setting
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks></remarks>
	Public Property DefulatAddressSetting() As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CDefulatAddressSetting
		Get
			Return Me.myDefulatAddressSetting
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CDefulatAddressSetting)
			Me.myDefulatAddressSetting = Value
		End Set
	End Property

       ''' <summary>
       ''' Copy Configuration
       ''' </summary>
       ''' <value></value>
       ''' <returns></returns>
       ''' <remarks></remarks>
	Public Property CopyConfiguration() As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CCopyConfiguration
		Get
			Return Me.myCopyConfiguration
		End Get
		Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CCopyConfiguration)
			Me.myCopyConfiguration = Value
		End Set
	End Property

	'-----------------------------------------------
	' Constructor
	'-----------------------------------------------
       ''' <summary>
       ''' Constructor
       ''' </summary>
       ''' <remarks></remarks>
	Public Sub New()
	End Sub

	'-----------------------------------------------
	' Public Functions
	'-----------------------------------------------
       ''' <summary>
       ''' Class copy function
       ''' </summary>
       ''' <returns></returns>
       ''' <remarks></remarks>
	Public Function Copy() As CAddress
		' Each assignment goes through the property setter and replaces the member created by the
		' new instance's field initializer.
		Dim objInfo As New CAddress
		With objInfo
			' The order of these assignments does not matter, as each member is copied on its own
			' and none reads another.
			.AbbrCollection = Me.AbbrCollection.Copy
			.GroupAbbrCollection = Me.GroupAbbrCollection.Copy
			.ProgramKeyCollection = Me.ProgramKeyCollection.Copy
			.AbbrConfiguration = Me.AbbrConfiguration.Copy
			.GroupAbbrConfiguration = Me.GroupAbbrConfiguration.Copy
			.ProgramKeyConfiguration = Me.ProgramKeyConfiguration.Copy
			.DefulatAddressSetting = Me.DefulatAddressSetting.Copy
			.CopyConfiguration = Me.CopyConfiguration.Copy
		End With
		Return objInfo
	End Function

       ''' <summary>
       ''' Class comparison function
       ''' </summary>
       ''' <param name="objInfo"></param>
       ''' <returns>True:Objects agree. False: Objects disagree.</returns>
       ''' <remarks></remarks>
	Public Function Equals(ByVal objInfo As CAddress) As Boolean
		' The argument must be non-Nothing; each comparison is delegated to that member's Equals,
		' so what counts as equal, such as whether collection order matters, is decided by the
		' member classes.
		With objInfo
			' Checks run in declaration order and return False at the first difference, so later
			' members are not compared once one differs.
			If Not Me.AbbrCollection.Equals(.AbbrCollection) Then Return False
			If Not Me.GroupAbbrCollection.Equals(.GroupAbbrCollection) Then Return False
			If Not Me.ProgramKeyCollection.Equals(.ProgramKeyCollection) Then Return False
			If Not Me.AbbrConfiguration.Equals(.AbbrConfiguration) Then Return False
			If Not Me.GroupAbbrConfiguration.Equals(.GroupAbbrConfiguration) Then Return False
			If Not Me.ProgramKeyConfiguration.Equals(.ProgramKeyConfiguration) Then Return False
			If Not Me.DefulatAddressSetting.Equals(.DefulatAddressSetting) Then Return False
			If Not Me.CopyConfiguration.Equals(.CopyConfiguration) Then Return False
		End With
		' Reached only when all eight members compared equal.
		Return True
	End Function

End Class

#End Region
