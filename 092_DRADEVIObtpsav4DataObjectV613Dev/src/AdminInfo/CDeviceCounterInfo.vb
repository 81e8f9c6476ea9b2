' Aggregates a device's counter data: total, copy, print and scan/fax counter lists, detailed
' counters, an eco index and paper sheet information. Each is held as a separate object created
' with the instance. Copy builds a new aggregate by calling Copy on every part, and Equals calls
' each part's Equals in turn and returns False at the first mismatch. Both walk the same seven
' members, so a member added to the class must be added to both methods, or copies and comparisons
' will silently leave it out.
Option Strict On

Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.Counter

Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV613.Device.AdminInfo")> _
	Public Class CDeviceCounterInfo

		'■■■メンバー変数■■■
		Private myTotalCounterInfoList As CTotalCounterInfoList = New CTotalCounterInfoList
		''' <summary>
		''' Every part starts as a new empty object so Copy and Equals can call into it without null
		''' checks; setting a property to Nothing breaks that.
		''' </summary>
		Private myCopyCounterInfoList As CCopyCounterInfoList = New CCopyCounterInfoList
		Private myPrintCounterInfoList As CPrintCounterInfoList = New CPrintCounterInfoList
		Private myScanFaxCounterInfoList As CScanFaxCounterInfoList = New CScanFaxCounterInfoList
		Private myDetailCounterInfo As CDetailCounterInfo = New CDetailCounterInfo
		Private myEcoIndex As CEcoIndex = New CEcoIndex

		Private myPaperSheetInfo As CPaperSheetInfo = New CPaperSheetInfo

		'■■■プロパティ■■■
		Public Property TotalCounterInfoList() As CTotalCounterInfoList
			Get
				Return myTotalCounterInfoList
			End Get
			Set(ByVal Value As CTotalCounterInfoList)
				myTotalCounterInfoList = Value
			End Set
		End Property

		Public Property PaperSheetInfo() As CPaperSheetInfo
			Get
				Return myPaperSheetInfo
			End Get
			Set(ByVal Value As CPaperSheetInfo)
				myPaperSheetInfo = Value
			End Set
		End Property

		Public Property CopyCounterInfoList() As CCopyCounterInfoList
			Get
				Return myCopyCounterInfoList
			End Get
			Set(ByVal Value As CCopyCounterInfoList)
				myCopyCounterInfoList = Value
			End Set
		End Property

		Public Property PrintCounterInfoList() As CPrintCounterInfoList
			Get
				Return myPrintCounterInfoList
			End Get
			Set(ByVal Value As CPrintCounterInfoList)
				myPrintCounterInfoList = Value
			End Set
		End Property

		Public Property ScanFaxCounterInfoList() As CScanFaxCounterInfoList
			Get
				Return myScanFaxCounterInfoList
			End Get
			Set(ByVal Value As CScanFaxCounterInfoList)
				myScanFaxCounterInfoList = Value
			End Set
		End Property

		Public Property DetailCounterInfo() As CDetailCounterInfo
			Get
				Return myDetailCounterInfo
			End Get
			Set(ByVal Value As CDetailCounterInfo)
				myDetailCounterInfo = Value
			End Set
		End Property

		Public Property EcoIndex() As CEcoIndex
			Get
				Return myEcoIndex
			End Get
			Set(ByVal Value As CEcoIndex)
				myEcoIndex = Value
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
		Public Function Copy() As CDeviceCounterInfo

			Dim objDeviceCounterInfo As New CDeviceCounterInfo
			With objDeviceCounterInfo
				' Each part is copied through its own Copy rather than assigned, so the new
				' aggregate shares no part objects with this one.
				.TotalCounterInfoList = Me.TotalCounterInfoList.Copy()
				.PaperSheetInfo = Me.PaperSheetInfo.Copy()
				.CopyCounterInfoList = Me.CopyCounterInfoList.Copy()
				.PrintCounterInfoList = Me.PrintCounterInfoList.Copy()
				.ScanFaxCounterInfoList = Me.ScanFaxCounterInfoList.Copy()
				'20201125
				.DetailCounterInfo = Me.DetailCounterInfo.Copy()
				.EcoIndex = Me.EcoIndex.Copy()
			End With
			Return objDeviceCounterInfo

		End Function

		'--------------------------------------------------------------------------
		'	機能：比較
		'	備考：なし
		'--------------------------------------------------------------------------
		Public Overloads Function Equals(ByVal objInfo As CDeviceCounterInfo) As Boolean

			' There is no Nothing check on the argument, so passing Nothing throws at the first
			' member access instead of returning False, unlike the Equals in CConsumableList.
			With objInfo

				' The comparisons run in a fixed order and stop at the first unequal part, so
				' later parts are not evaluated once one differs.
				If Me.TotalCounterInfoList.Equals(.TotalCounterInfoList) = False Then Return False
				If Me.PaperSheetInfo.Equals(.PaperSheetInfo) = False Then Return False
				If Me.CopyCounterInfoList.Equals(.CopyCounterInfoList) = False Then Return False
				If Me.PrintCounterInfoList.Equals(.PrintCounterInfoList) = False Then Return False
				If Me.ScanFaxCounterInfoList.Equals(.ScanFaxCounterInfoList) = False Then Return False
				'20201125
				If Me.DetailCounterInfo.Equals(.DetailCounterInfo) = False Then Return False
				If Me.EcoIndex.Equals(.EcoIndex) = False Then Return False

			End With

			' Reached only when all seven parts report equal.
			Return True

		End Function
	End Class
End Namespace
