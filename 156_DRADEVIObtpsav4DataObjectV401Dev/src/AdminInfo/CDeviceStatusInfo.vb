Option Explicit On
Option Strict On

Namespace AdminInfo
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminInfo")> _
	Public Class CDeviceStatusInfo
		''' <summary>
		''' Dim at class level declares Private fields, so these work like the my* fields in the
		''' other classes. Each record is created here and is never Nothing after construction
		''' unless a setter is given Nothing.
		''' </summary>
		Dim myPrinterStatus As New DataObjectV401.Device.AdminInfo.Status.CPrinterStatus
		Dim myScannerStatus As New DataObjectV401.Device.AdminInfo.Status.CScannerStatus
		Dim mySystemStatus As New DataObjectV401.Device.AdminInfo.Status.CSystemStatus
		Dim myPowerStatus As New DataObjectV401.Device.AdminInfo.Status.CPowerStatus
		Dim myTemporaryRescue As New DataObjectV401.Device.AdminInfo.Status.CTemporaryRescue

		Public Property PrinterStatus() As DataObjectV401.Device.AdminInfo.Status.CPrinterStatus
			Get
				Return myPrinterStatus
			End Get
			Set(ByVal Value As DataObjectV401.Device.AdminInfo.Status.CPrinterStatus)
				myPrinterStatus = Value
			End Set
		End Property	
		Public Property ScannerStatus() As DataObjectV401.Device.AdminInfo.Status.CScannerStatus
			Get
				Return myScannerStatus
			End Get
			Set(ByVal Value As DataObjectV401.Device.AdminInfo.Status.CScannerStatus)
				myScannerStatus = Value
			End Set
		End Property	
		Public Property SystemStatus() As DataObjectV401.Device.AdminInfo.Status.CSystemStatus
			Get
				Return mySystemStatus
			End Get
			Set(ByVal Value As DataObjectV401.Device.AdminInfo.Status.CSystemStatus)
				mySystemStatus = Value
			End Set
		End Property	
		Public Property PowerStatus() As DataObjectV401.Device.AdminInfo.Status.CPowerStatus
			Get
				Return myPowerStatus
			End Get
			Set(ByVal Value As DataObjectV401.Device.AdminInfo.Status.CPowerStatus)
				myPowerStatus = Value
			End Set
		End Property	
		Public Property TemporaryRescue() As DataObjectV401.Device.AdminInfo.Status.CTemporaryRescue
			Get
				Return myTemporaryRescue
			End Get
			Set(ByVal Value As DataObjectV401.Device.AdminInfo.Status.CTemporaryRescue)
				myTemporaryRescue = Value
			End Set
		End Property	

		Public Sub New()
		End Sub

#Region " Copy "
		Public Function Copy() As CDeviceStatusInfo
			Dim objInfo As CDeviceStatusInfo
			' The default records the new instance creates are replaced straight away by copies of
			' this object's records.
			Dim retObj As New CDeviceStatusInfo

			With retObj
				.PrinterStatus = Me.PrinterStatus.Copy
				.ScannerStatus = Me.ScannerStatus.Copy
				.SystemStatus = Me.SystemStatus.Copy
				.PowerStatus = Me.PowerStatus.Copy
				.TemporaryRescue = Me.TemporaryRescue.Copy
			End With

			objInfo = retObj
			retObj = Nothing

			Return objInfo

		End Function
#End Region

#Region " Equals "
		Public Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
			' A Nothing argument raises NullReferenceException at the first comparison, as does a
			' Nothing record on this object.
			Dim retObj As CDeviceStatusInfo = objInfo

			If Not Me.PrinterStatus.Equals(retObj.PrinterStatus) Then
				Return False
			End If
			If Not Me.ScannerStatus.Equals(retObj.ScannerStatus) Then
				Return False
			End If
			If Not Me.SystemStatus.Equals(retObj.SystemStatus) Then
				Return False
			End If
			If Not Me.PowerStatus.Equals(retObj.PowerStatus) Then
				Return False
			End If
			If Not Me.TemporaryRescue.Equals(retObj.TemporaryRescue) Then
				Return False
			End If

			retObj = Nothing
			Return True
		End Function
#End Region

	End Class
End Namespace
