' Collects the status of a device's parts (feed and output trays, Adf, platen, key device, Hdd,
' toner and Rds) into one object serialized to XML. Every part field starts as a new instance.
' Copy and Equals each handle the eight parts in the declared order and delegate to the part's own
' Copy or Equals. Adding a part therefore means adding a field, a property and one line in each of
' those two methods, or copies and comparisons will silently ignore it.
Option Strict On
Option Explicit On

Imports System.Security.Permissions
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminInfo.PartStatus

Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV30.Device.AdminInfo")> _
	Public Class CDevicePartStatus

		''' <summary>
		''' Because each part is created with the object, every part is non-Nothing by default. Copy
		''' and Equals dereference each part without a check, so a setter given Nothing makes them
		''' throw.
		''' </summary>
		Private myFeedTrayStatusList As New CFeedTrayStatusList
		Private myOutputTrayStatusList As New COutputTrayStatusList
		Private myAdf As New CAdfStatus
		Private myPlaten As New CPlaten
		Private myKeyDevice As New CKeyDevice
		Private myHdd As New CHdd
		Private myTonerStatusList As New CTonerStatusList
		Private myRds As New CRds

#Region "Property"

		'Feed tray status
		Public Property FeedTrayStatusList() As CFeedTrayStatusList
			Get
				Return Me.myFeedTrayStatusList
			End Get
			Set(ByVal Value As CFeedTrayStatusList)
				Me.myFeedTrayStatusList = Value
			End Set
		End Property

		'Output tray status
		Public Property OutputTrayStatusList() As COutputTrayStatusList
			Get
				Return Me.myOutputTrayStatusList
			End Get
			Set(ByVal Value As COutputTrayStatusList)
				Me.myOutputTrayStatusList = Value
			End Set
		End Property
		'Adf(black pearl)
		Public Property Adf() As CAdfStatus
			Get
				Return Me.myAdf
			End Get
			Set(ByVal Value As CAdfStatus)
				Me.myAdf = Value
			End Set
		End Property
		'Platen
		Public Property Platen() As CPlaten
			Get
				Return Me.myPlaten
			End Get
			Set(ByVal Value As CPlaten)
				Me.myPlaten = Value
			End Set
		End Property
		'KeyDevice(black pearl)
		Public Property KeyDevice() As CKeyDevice
			Get
				Return Me.myKeyDevice
			End Get
			Set(ByVal Value As CKeyDevice)
				Me.myKeyDevice = Value
			End Set
		End Property
		'Hdd
		Public Property Hdd() As CHdd
			Get
				Return Me.myHdd
			End Get
			Set(ByVal Value As CHdd)
				Me.myHdd = Value
			End Set
		End Property
		'Toner(Except black pearl)
		Public Property TonerStatusList() As CTonerStatusList
			Get
				Return Me.myTonerStatusList
			End Get
			Set(ByVal Value As CTonerStatusList)
				Me.myTonerStatusList = Value
			End Set
		End Property

		''' <summary>
		''' Rds is treated like the other parts: Copy duplicates it and Equals compares it last.
		''' </summary>
		Public Property Rds() As CRds
			Get
				Return Me.myRds
			End Get
			Set(ByVal Value As CRds)
				Me.myRds = Value
			End Set
		End Property

#End Region

		''' <summary>
		''' Returns a new instance whose eight parts are the results of each part's Copy, replacing
		''' the defaults the new instance was built with. How deep each duplicate goes depends on
		''' that part's Copy.
		''' </summary>
		Public Function Copy() As CDevicePartStatus
			Dim newCDevicePartStatus As New CDevicePartStatus
			With newCDevicePartStatus
				.FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
				.OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
				.Adf = Me.Adf.Copy()
				.Platen = Me.Platen.Copy()
				.KeyDevice = Me.KeyDevice.Copy()
				.Hdd = Me.Hdd.Copy()
				.TonerStatusList = Me.TonerStatusList.Copy()
				.Rds = Me.Rds.Copy()
			End With
			Return newCDevicePartStatus
		End Function

		''' <summary>
		''' Stops at the first part that differs, checking the feed trays, output trays, Adf,
		''' Platen, KeyDevice, Hdd, toner and Rds in that order. objInfo must not be Nothing, since
		''' its members are read inside the With block.
		''' </summary>
		Public Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
			With objInfo
				If (Not Me.FeedTrayStatusList.Equals(.FeedTrayStatusList)) Then
					Return False
				End If
				If (Not Me.OutputTrayStatusList.Equals(.OutputTrayStatusList)) Then
					Return False
				End If
				If (Not Me.Adf.Equals(.Adf)) Then
					Return False
				End If
				If (Not Me.Platen.Equals(.Platen)) Then
					Return False
				End If
				If (Not Me.KeyDevice.Equals(.KeyDevice)) Then
					Return False
				End If
				If (Not Me.Hdd.Equals(.Hdd)) Then
					Return False
				End If
				If (Not Me.TonerStatusList.Equals(.TonerStatusList)) Then
					Return False
				End If
				If (Not Me.Rds.Equals(.Rds)) Then
					Return False
				End If

			End With
			Return True
		End Function

	End Class

End Namespace
