' Bundles a device's printer, scanner, system and power status, plus a TemporaryRescue block, into
' one object serialized to XML. Each of the five members starts as a new instance. Copy and Equals
' visit the members in the same order and delegate to each member type's own Copy or Equals.
Option Strict On
Option Explicit On

Imports System.Security.Permissions
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminInfo.Status

Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV30.Device.AdminInfo")> _
	Public Class CDeviceStatusInfo

		''' <summary>
		''' These members are created with the object because Copy and Equals call methods on each
		''' one without a Nothing check. Setting any of them to Nothing makes those calls throw.
		''' </summary>
		Private myPrinterStatus As New CPrinterStatus
		Private myScannerStatus As New CScannerStatus
		Private mySystemStatus As New CSystemStatus
		Private myPowerStatus As New CPowerStatus
		Private myTemporaryRescue As New CTemporaryRescue

#Region "Property"

		Public Property PrinterStatus() As CPrinterStatus
			Get
				Return Me.myPrinterStatus
			End Get
			Set(ByVal Value As CPrinterStatus)
				Me.myPrinterStatus = Value
			End Set
		End Property

		Public Property ScannerStatus() As CScannerStatus
			Get
				Return Me.myScannerStatus
			End Get
			Set(ByVal Value As CScannerStatus)
				Me.myScannerStatus = Value
			End Set
		End Property

		Public Property SystemStatus() As CSystemStatus
			Get
				Return Me.mySystemStatus
			End Get
			Set(ByVal Value As CSystemStatus)
				Me.mySystemStatus = Value
			End Set
		End Property

		Public Property PowerStatus() As CPowerStatus
			Get
				Return Me.myPowerStatus
			End Get
			Set(ByVal Value As CPowerStatus)
				Me.myPowerStatus = Value
			End Set
		End Property

		Public Property TemporaryRescue() As CTemporaryRescue
			Get
				Return Me.myTemporaryRescue
			End Get
			Set(ByVal Value As CTemporaryRescue)
				Me.myTemporaryRescue = Value
			End Set
		End Property

#End Region

		''' <summary>
		''' Creates a fresh instance and replaces all five defaults with the results of the members'
		''' Copy methods. How independent the result is from this object depends on those Copy
		''' methods.
		''' </summary>
		Public Function Copy() As CDeviceStatusInfo
			Dim newCDeviceStatusInfo As New CDeviceStatusInfo
			With newCDeviceStatusInfo
				.PrinterStatus = Me.PrinterStatus.Copy()
				.ScannerStatus = Me.ScannerStatus.Copy()
				.SystemStatus = Me.SystemStatus.Copy()
				.PowerStatus = Me.PowerStatus.Copy()
				.TemporaryRescue = Me.TemporaryRescue.Copy()
			End With
			Return newCDeviceStatusInfo
		End Function

		''' <summary>
		''' Returns False at the first member that differs, checking printer, scanner, system, power
		''' and TemporaryRescue in that order. A Nothing objInfo throws NullReferenceException.
		''' </summary>
		Public Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
			With objInfo
				If (Not Me.PrinterStatus.Equals(.PrinterStatus)) Then
					Return False
				End If
				If (Not Me.ScannerStatus.Equals(.ScannerStatus)) Then
					Return False
				End If
				If (Not Me.SystemStatus.Equals(.SystemStatus)) Then
					Return False
				End If
				If (Not Me.PowerStatus.Equals(.PowerStatus)) Then
					Return False
				End If
				If (Not Me.TemporaryRescue.Equals(.TemporaryRescue)) Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class

End Namespace
