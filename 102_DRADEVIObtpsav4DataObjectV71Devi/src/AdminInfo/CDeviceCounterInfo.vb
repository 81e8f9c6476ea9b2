' Groups the device's counter data into seven parts: total, copy, print and scan/fax counter
' lists, paper sheet information, detail counters and EcoIndex. Each part is created by its field
' initializer, so a new object has all seven filled before the empty constructor body runs. Copy
' and Equals walk the seven parts in the same order and delegate to each part's own Copy and
' Equals. A new part must therefore be added to the fields, a property, Copy and Equals together.
' The XmlType attribute sets only the XML namespace.
Namespace AdminInfo
	''' <summary>オブジェクトの構造および変更の管理</summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo")> _
	Public Class CDeviceCounterInfo

		' トータルカウンタ情報オブジェクト
		Private myTotalCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList

		' 用紙枚数情報
		Private myPaperSheetInfo As New CPaperSheetInfo

		' コピーカウンタ情報オブジェクト
		Private myCopyCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CCopyCounterInfoList

		' プリントカウンタ情報オブジェクト
		Private myPrintCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList

		' スキャン／ファックスカウンタ情報オブジェクト
		Private myScanFaxCounterInfoList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CScanFaxCounterInfoList

		' 詳細カウンタ情報オブジェクト
		Private myDetailCounterInfo As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CDetailCounterInfo

		' Ecoカウンタオブジェクト
		Private myEcoIndex As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CEcoIndex

		''' <summary>トータルカウンタ情報オブジェクト(CTotalCounterInfoList)を設定する</summary>
		Public Property TotalCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList
			Get
				Return Me.myTotalCounterInfoList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CTotalCounterInfoList)
				' Copy and Equals call this part's methods without a null check, so it must not be
				' set to Nothing. The same holds for every setter in this class.
				Me.myTotalCounterInfoList = Value
			End Set
		End Property

		''' <summary>用紙枚数情報オブジェクト(CPaperSheetInfo)を設定する</summary>
		Public Property PaperSheetInfo() As CPaperSheetInfo
			Get
				Return Me.myPaperSheetInfo
			End Get
			Set(ByVal Value As CPaperSheetInfo)
				Me.myPaperSheetInfo = Value
			End Set
		End Property

		''' <summary>コピーカウンタ情報オブジェクト(CCopyCounterInfoList)を設定する</summary>
		Public Property CopyCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CCopyCounterInfoList
			Get
				Return Me.myCopyCounterInfoList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CCopyCounterInfoList)
				Me.myCopyCounterInfoList = Value
			End Set
		End Property

		''' <summary>プリントカウンタ情報オブジェクト(CPrintCounterInfoList)を設定する</summary>
		Public Property PrintCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList
			Get
				Return Me.myPrintCounterInfoList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CPrintCounterInfoList)
				Me.myPrintCounterInfoList = Value
			End Set
		End Property

		''' <summary>スキャン／ファックスカウンタ情報オブジェクト(CScanFaxCounterInfoList)を設定する</summary>
		Public Property ScanFaxCounterInfoList() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CScanFaxCounterInfoList
			Get
				Return Me.myScanFaxCounterInfoList
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CScanFaxCounterInfoList)
				Me.myScanFaxCounterInfoList = Value
			End Set
		End Property

		''' <summary>詳細カウンタ情報オブジェクト(CDetailCounterInfo)を設定する</summary>
		Public Property DetailCounterInfo() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CDetailCounterInfo
			Get
				Return Me.myDetailCounterInfo
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CDetailCounterInfo)
				Me.myDetailCounterInfo = Value
			End Set
		End Property


		''' <summary>EcoIndexオブジェクト(CEcoIndex)を設定する</summary>
		Public Property EcoIndex() As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CEcoIndex
			Get
				Return Me.myEcoIndex
			End Get
			Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.CEcoIndex)
				Me.myEcoIndex = Value
			End Set
		End Property

		''' <summary>コンストラクタ</summary>
		Public Sub New()
		End Sub

		''' <summary>このオブジェクトのコピーを作成します</summary>
		Public Function Copy() As CDeviceCounterInfo
			' The new object first gets fresh parts from its field initializers; each part is then
			' replaced by the Copy of the matching part of this object.
			Dim objNew As New CDeviceCounterInfo
			objNew.TotalCounterInfoList = Me.TotalCounterInfoList.Copy()
			objNew.PaperSheetInfo = Me.PaperSheetInfo.Copy()
			objNew.CopyCounterInfoList = Me.CopyCounterInfoList.Copy()
			objNew.PrintCounterInfoList = Me.PrintCounterInfoList.Copy()
			objNew.ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()
			objNew.DetailCounterInfo = Me.DetailCounterInfo.Copy()
			' Copy is called on all seven parts, so none of them may be Nothing when this runs.
			objNew.EcoIndex = Me.EcoIndex.Copy()

			Return objNew
		End Function

		''' <summary>
		''' オブジェクトを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>比較結果を返す</returns>
		Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean
			' objInfo must not be Nothing, because With dereferences it for every check.
			With objInfo
				' Each part uses its own Equals. The first part that differs returns False, and
				' the later parts are not compared.
				If (Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False) Then Return (False)
				If (Me.PaperSheetInfo.Equals(.PaperSheetInfo) = False) Then Return (False)
				If (Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) = False) Then Return (False)
				If (Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) = False) Then Return (False)
				If (Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False) Then Return (False)
				If (Me.DetailCounterInfo.Equals(.DetailCounterInfo) = False) Then Return (False)
				' EcoIndex is checked last; reaching the final Return means all seven parts
				' matched.
				If (Me.EcoIndex.Equals(.EcoIndex) = False) Then Return (False)
			End With
			Return (True)
		End Function

	End Class
End Namespace
