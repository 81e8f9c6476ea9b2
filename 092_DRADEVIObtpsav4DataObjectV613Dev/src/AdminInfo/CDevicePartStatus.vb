' Aggregates the status of a device's parts: feed and output tray lists, Adf, Platen, KeyDevice,
' Hdd, a toner status list and Rds, each created with the instance. Copy duplicates every part
' through its own Copy so the result is independent of this object. Equals compares the eight
' parts in declaration order and returns False at the first difference.
Option Strict On

Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.PartStatus

Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV613.Device.AdminInfo")> _
	Public Class CDevicePartStatus

		'■■■メンバー変数■■■
		Private myFeedTrayStatusList As CFeedTrayStatusList = New CFeedTrayStatusList()
		''' <summary>
		''' All parts are created with the instance so it can be copied or compared straight away; a
		''' property set to Nothing makes Copy and Equals throw.
		''' </summary>
		Private myOutputTrayStatusList As COutputTrayStatusList = New COutputTrayStatusList()
		Private myAdf As CAdfStatus = New CAdfStatus()
		Private myPlaten As CPlaten = New CPlaten()
		Private myKeyDevice As CKeyDevice = New CKeyDevice()
		Private myHdd As CHdd = New CHdd()
		Private myTonerStatusList As CTonerStatusList = New CTonerStatusList()
		Private myRds As CRds = New CRds()

		'■■■プロパティ■■■
		Public Property FeedTrayStatusList() As CFeedTrayStatusList
			Get
				Return myFeedTrayStatusList
			End Get
			Set(ByVal Value As CFeedTrayStatusList)
				myFeedTrayStatusList = Value
			End Set
		End Property

		Public Property OutputTrayStatusList() As COutputTrayStatusList
			Get
				Return myOutputTrayStatusList
			End Get
			Set(ByVal Value As COutputTrayStatusList)
				myOutputTrayStatusList = Value
			End Set
		End Property

		Public Property Adf() As CAdfStatus
			Get
				Return myAdf
			End Get
			Set(ByVal Value As CAdfStatus)
				myAdf = Value
			End Set
		End Property

		Public Property Platen() As CPlaten
			Get
				Return myPlaten
			End Get
			Set(ByVal Value As CPlaten)
				myPlaten = Value
			End Set
		End Property

		Public Property KeyDevice() As CKeyDevice
			Get
				Return myKeyDevice
			End Get
			Set(ByVal Value As CKeyDevice)
				myKeyDevice = Value
			End Set
		End Property

		Public Property Hdd() As CHdd
			Get
				Return myHdd
			End Get
			Set(ByVal Value As CHdd)
				myHdd = Value
			End Set
		End Property

		Public Property TonerStatusList() As CTonerStatusList
			Get
				Return myTonerStatusList
			End Get
			Set(ByVal Value As CTonerStatusList)
				myTonerStatusList = Value
			End Set
		End Property

		Public Property Rds() As CRds
			Get
				Return myRds
			End Get
			Set(ByVal Value As CRds)
				myRds = Value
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
		Public Function Copy() As CDevicePartStatus

			' Starts from a fresh instance whose default parts are then replaced by copies.
			Dim objDevicePartStatus As New CDevicePartStatus
			With objDevicePartStatus
				' Each part keeps its own type's copy behaviour; the aggregate only gathers the
				' results into the new instance.
				.FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
				.OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
				.Adf = Me.Adf.Copy()
				.Platen = Me.Platen.Copy()
				.KeyDevice = Me.KeyDevice.Copy()
				.Hdd = Me.Hdd.Copy()
				.TonerStatusList = Me.TonerStatusList.Copy()
				.Rds = Me.Rds.Copy()
			End With
			Return objDevicePartStatus

		End Function

		'--------------------------------------------------------------------------
		'	機能：比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean

			' The argument must not be Nothing, since the first member access through the With
			' block would throw.
			With objInfo

				' Comparison order follows the field order and stops at the first part that
				' differs.
				If Me.FeedTrayStatusList.Equals( .FeedTrayStatusList) = False Then Return False
				If Me.OutputTrayStatusList.Equals( .OutputTrayStatusList) = False Then Return False
				If Me.Adf.Equals(.Adf) = False Then Return False
				If Me.Platen.Equals(.Platen) = False Then Return False
				If Me.KeyDevice.Equals(.KeyDevice) = False Then Return False
				If Me.Hdd.Equals(.Hdd) = False Then Return False
				If Me.TonerStatusList.Equals(.TonerStatusList) = False Then Return False
				' Rds is compared last, so any difference in an earlier part returns before it is
				' reached.
				If Me.Rds.Equals(.Rds) = False Then Return False

			End With

			' True means all eight parts reported equal through their own Equals.
			Return True

		End Function
	End Class
End Namespace
