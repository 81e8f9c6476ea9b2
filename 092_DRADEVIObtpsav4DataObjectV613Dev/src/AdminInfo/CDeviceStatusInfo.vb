' Aggregates device status: printer, scanner, system and power status objects plus a
' TemporaryRescue part, each created with the instance. Copy builds a new aggregate from each
' part's own Copy. Equals checks the five parts in order and returns False at the first one that
' differs.
Option Strict On

Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Status

Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV613.Device.AdminInfo")> _
	Public Class CDeviceStatusInfo

		'■■■メンバー変数■■■
        Private myPrinterStatus As CPrinterStatus = New CPrinterStatus
        ''' <summary>
        ''' Like the other parts, created with the instance so Copy and Equals never meet Nothing
        ''' unless a caller assigns it through the property.
        ''' </summary>
        Private myScannerStatus As CScannerStatus = New CScannerStatus
        Private mySystemStatus As CSystemStatus = New CSystemStatus
        Private myPowerStatus As CPowerStatus = New CPowerStatus
        Private myTemporaryRescue As CTemporaryRescue = New CTemporaryRescue


		'■■■プロパティ■■■
		Public Property PrinterStatus() As CPrinterStatus
			Get
				Return myPrinterStatus
			End Get
			Set(ByVal Value As CPrinterStatus)
				myPrinterStatus = Value
			End Set
		End Property

		Public Property ScannerStatus() As CScannerStatus
			Get
				Return myScannerStatus
			End Get
			Set(ByVal Value As CScannerStatus)
				myScannerStatus = Value
			End Set
		End Property

		Public Property SystemStatus() As CSystemStatus
			Get
				Return mySystemStatus
			End Get
			Set(ByVal Value As CSystemStatus)
				mySystemStatus = Value
			End Set
		End Property

		Public Property PowerStatus() As CPowerStatus
			Get
				Return myPowerStatus
			End Get
			Set(ByVal Value As CPowerStatus)
				myPowerStatus = Value
			End Set
		End Property

        Public Property TemporaryRescue() As CTemporaryRescue
            Get
                Return myTemporaryRescue
            End Get
            Set(ByVal Value As CTemporaryRescue)
                myTemporaryRescue = Value
            End Set
        End Property

		'■■■メソッド■■■
		'--------------------------------------------------------------------------
		'	機能：コンストラクタ
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Sub New()
		End Sub

		'--------------------------------------------------------------------------
		'	機能：	オブジェクトの複製
		'	備考：	なし
		'--------------------------------------------------------------------------
		Public Function Copy() As CDeviceStatusInfo

			' Each part is copied rather than shared, so changes to the copy's parts leave this
			' object untouched.
			Dim objDeviceStatusInfo As New CDeviceStatusInfo
			With objDeviceStatusInfo
				.PrinterStatus = Me.PrinterStatus.Copy()
				.ScannerStatus = Me.ScannerStatus.Copy()
				.SystemStatus = Me.SystemStatus.Copy()
				.PowerStatus = Me.PowerStatus.Copy()
                .TemporaryRescue = Me.TemporaryRescue.Copy()
			End With
			Return objDeviceStatusInfo

		End Function

		'--------------------------------------------------------------------------
		'	機能：比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CDeviceStatusInfo) As Boolean

			' No Nothing check is made on the argument; passing Nothing throws on the first member
			' access.
			With objInfo

				If Me.PrinterStatus.Equals( .PrinterStatus) = False Then Return False
				If Me.ScannerStatus.Equals( .ScannerStatus) = False Then Return False
				If Me.SystemStatus.Equals( .SystemStatus) = False Then Return False
				If Me.PowerStatus.Equals(.PowerStatus) = False Then Return False
                ' Any member added to the class needs a line here and in Copy, otherwise
                ' comparisons and copies skip it.
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then Return False
				
			End With

			' Reached only when all five parts compare equal.
			Return True

		End Function
	End Class
End Namespace
