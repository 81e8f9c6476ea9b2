' Groups the device's status into five members: printer, scanner, system, power and
' TemporaryRescue status. Each member is created by its field initializer, so a new object has all
' five before the empty constructor body runs. Copy and Equals visit the five members in the same
' order and delegate to each member's own Copy and Equals. The XmlType attribute sets only the XML
' namespace.
Namespace AdminInfo
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo")> _
	Public Class CDeviceStatusInfo

		' プリンタステータスオブジェクト
		Private myPrinterStatus As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CPrinterStatus
		' スキャナーステータスオブジェクト
		Private myScannerStatus As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CScannerStatus
		' システムステータスオブジェクト
		Private mySystemStatus As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CSystemStatus
		' 省電力ステータスオブジェクト
		Private myPowerStatus As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CPowerStatus
		' 応急処置ステータスオブジェクト
		Private myTemporaryRescue As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CTemporaryRescue

		''' <summary>プリンタステータスオブジェクト(CPrinterStatus)を設定する</summary>
		Public Property PrinterStatus() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CPrinterStatus
			Get
				Return Me.myPrinterStatus
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CPrinterStatus)
				' Copy and Equals call this member's methods without a check, so it must not be
				' set to Nothing. The same applies to every setter in this class.
				Me.myPrinterStatus = Value
			End Set
		End Property

		''' <summary>スキャナーステータスオブジェクト(CScannerStatus)を設定する</summary>
		Public Property ScannerStatus() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CScannerStatus
			Get
				Return Me.myScannerStatus
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CScannerStatus)
				Me.myScannerStatus = Value
			End Set
		End Property

		''' <summary>システムステータスオブジェクト(CSystemStatus)を設定する</summary>
		Public Property SystemStatus() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CSystemStatus
			Get
				Return Me.mySystemStatus
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CSystemStatus)
				Me.mySystemStatus = Value
			End Set
		End Property

		''' <summary>省電力ステータスオブジェクト(CPowerStatus)を設定する</summary>
		Public Property PowerStatus() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CPowerStatus
			Get
				Return Me.myPowerStatus
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CPowerStatus)
				Me.myPowerStatus = Value
			End Set
		End Property

		''' <summary>応急処置ステータスオブジェクト(CTemporaryRescue)を設定する</summary>
		Public Property TemporaryRescue() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CTemporaryRescue
			Get
				Return Me.myTemporaryRescue
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Status.CTemporaryRescue)
				Me.myTemporaryRescue = Value
			End Set
		End Property

		''' <summary>コンストラクタ</summary>
		Public Sub New()
		End Sub

		''' <summary>このオブジェクトのコピーを作成します</summary>
		Public Function Copy() As CDeviceStatusInfo
			' The new object's initializer-built members are each replaced below by a Copy of the
			' matching member of this object.
			Dim objNew As New CDeviceStatusInfo
			objNew.PrinterStatus = Me.PrinterStatus.Copy()
			objNew.ScannerStatus = Me.ScannerStatus.Copy()
			objNew.SystemStatus = Me.SystemStatus.Copy()
			objNew.PowerStatus = Me.PowerStatus.Copy()
			' TemporaryRescue is the fifth and last member; Copy needs all five to be non-Nothing.
			objNew.TemporaryRescue = Me.TemporaryRescue.Copy()

			Return objNew
		End Function

		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean
			' objInfo must not be Nothing, because With dereferences it for every check.
			With objInfo
				' Members are compared in field order, and the first mismatch returns False
				' without checking the rest.
				If (Me.PrinterStatus.Equals(.PrinterStatus) = False) Then Return (False)
				If (Me.ScannerStatus.Equals(.ScannerStatus) = False) Then Return (False)
				If (Me.SystemStatus.Equals(.SystemStatus) = False) Then Return (False)
				If (Me.PowerStatus.Equals(.PowerStatus) = False) Then Return (False)
				' Reaching the Return below means all five members compared equal.
				If (Me.TemporaryRescue.Equals(.TemporaryRescue) = False) Then Return (False)
			End With
			Return (True)
		End Function

	End Class
End Namespace
