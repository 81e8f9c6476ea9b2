' Groups the status of the device's parts into eight members: feed tray and output tray status
' lists, Adf, Platen, KeyDevice, Hdd, the toner status list and Rds. Each member is created by its
' field initializer, so a new object has all eight before the empty constructor body runs. Copy
' and Equals visit the eight members in the same order and delegate to each member's own Copy and
' Equals. Adding a member means updating the fields, a property, Copy and Equals together. The
' XmlType attribute sets only the XML namespace.
Namespace AdminInfo
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo")> _
	Public Class CDevicePartStatus

		' 給紙トレイステータスオブジェクト
		Private myFeedTrayStatusList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CFeedTrayStatusList
		' 排紙トレイステータスオブジェクト
		Private myOutputTrayStatusList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.COutputTrayStatusList
		' ADFステータスオブジェクト
		Private myAdf As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CAdfStatus
		' プラテンオブジェクト
		Private myPlaten As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CPlaten
		' キーデバイスオブジェクト
		Private myKeyDevice As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CKeyDevice
		' HDDオブジェクト
		Private myHdd As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CHdd
		' トナーステータスオブジェクト
		Private myTonerStatusList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CTonerStatusList
		' RDSオブジェクト
		Private myRds As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CRds

		''' <summary>給紙トレイステータスオブジェクト(CFeedTrayStatus)を設定する</summary>
		Public Property FeedTrayStatusList() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CFeedTrayStatusList
			Get
				Return Me.myFeedTrayStatusList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CFeedTrayStatusList)
				' Copy and Equals call members of this list without a null check, so it must not
				' be set to Nothing. The same applies to every setter in this class.
				Me.myFeedTrayStatusList = Value
			End Set
		End Property

		''' <summary>排紙トレイステータスオブジェクト(COutputTrayStatus)を設定する</summary>
		Public Property OutputTrayStatusList() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.COutputTrayStatusList
			Get
				Return Me.myOutputTrayStatusList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.COutputTrayStatusList)
				Me.myOutputTrayStatusList = Value
			End Set
		End Property

		''' <summary>ADFステータスオブジェクト(CAdfStatus)を設定する</summary>
		Public Property Adf() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CAdfStatus
			Get
				Return Me.myAdf
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CAdfStatus)
				Me.myAdf = Value
			End Set
		End Property

		''' <summary>プラテンオブジェクト(CPlaten)を設定する</summary>
		Public Property Platen() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CPlaten
			Get
				Return Me.myPlaten
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CPlaten)
				Me.myPlaten = Value
			End Set
		End Property

		''' <summary>キーデバイスオブジェクト(CKeyDevice)を設定する</summary>
		Public Property KeyDevice() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CKeyDevice
			Get
				Return Me.myKeyDevice
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CKeyDevice)
				Me.myKeyDevice = Value
			End Set
		End Property

		''' <summary>HDDオブジェクト(CHdd)を設定する</summary>
		Public Property Hdd() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CHdd
			Get
				Return Me.myHdd
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CHdd)
				Me.myHdd = Value
			End Set
		End Property

		''' <summary>トナーステータスオブジェクト(CTonerStatus)を取得する</summary>
		Public Property TonerStatusList() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CTonerStatusList
			Get
				Return Me.myTonerStatusList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CTonerStatusList)
				Me.myTonerStatusList = Value
			End Set
		End Property

		''' <summary>RDSオブジェクト(CRds)を設定する</summary>
		Public Property Rds() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CRds
			Get
				Return Me.myRds
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus.CRds)
				Me.myRds = Value
			End Set
		End Property

		''' <summary>コンストラクタ</summary>
		Public Sub New()
		End Sub

		''' <summary>このオブジェクトのコピーを作成します</summary>
		Public Function Copy() As CDevicePartStatus
			' The new object's initializer-built members are each replaced below by a Copy of the
			' matching member of this object.
			Dim objNew As New CDevicePartStatus
			objNew.FeedTrayStatusList = Me.FeedTrayStatusList.Copy()
			objNew.OutputTrayStatusList = Me.OutputTrayStatusList.Copy()
			objNew.Adf = Me.Adf.Copy()
			objNew.Platen = Me.Platen.Copy()
			objNew.KeyDevice = Me.KeyDevice.Copy()
			objNew.Hdd = Me.Hdd.Copy()
			objNew.TonerStatusList = Me.TonerStatusList.Copy()
			' Rds comes last, matching the order used by Equals; all eight members must be
			' non-Nothing for Copy to finish.
			objNew.Rds = Me.Rds.Copy()

			Return objNew
		End Function

		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CDevicePartStatus) As Boolean
			' objInfo must not be Nothing, since each check reads a member of it through With.
			With objInfo
				' Checks run in field order, and the first member whose Equals returns False ends
				' the comparison. A difference only in Rds is found after the other seven have
				' been compared.
				If (Me.FeedTrayStatusList.Equals(.FeedTrayStatusList) = False) Then Return (False)
				If (Me.OutputTrayStatusList.Equals(.OutputTrayStatusList) = False) Then Return (False)
				If (Me.Adf.Equals(.Adf) = False) Then Return (False)
				If (Me.Platen.Equals(.Platen) = False) Then Return (False)
				If (Me.KeyDevice.Equals(.KeyDevice) = False) Then Return (False)
				If (Me.Hdd.Equals(.Hdd) = False) Then Return (False)
				If (Me.TonerStatusList.Equals(.TonerStatusList) = False) Then Return (False)
				' Reaching the Return below means all eight members compared equal.
				If (Me.Rds.Equals(.Rds) = False) Then Return (False)
			End With
			Return (True)
		End Function
	End Class
End Namespace
