' Groups a printing tally into three Counter.CPaperSheetInfoList lists, full colour, black and
' two-colour, exposed as read-write properties that XmlSerializer maps under the
' DataObjectV69.Device.AdminInfo namespace. Copy and Equals do no counter work themselves: each
' hands every list to that list's own Copy or Equals.
Imports System.Xml.Serialization
Namespace AdminInfo
	''' <summary>
	''' 印刷集計情報を保持します。
	''' </summary>
	<XmlType(Namespace:="DataObjectV69.Device.AdminInfo")> _
	Public Class CPaperSheetInfo
		''' <summary>
		''' フルカラー総数情報リストを保持します
		''' </summary>
		Private myFullColorCounterList As New Counter.CPaperSheetInfoList
		''' <summary>
		''' フルカラー総数情報リストを保持します
		''' </summary>
		Public Property FullColorCounterInfoList() As Counter.CPaperSheetInfoList
			Get
				Return myFullColorCounterList
			End Get
			Set(ByVal Value As Counter.CPaperSheetInfoList)
				' Stores any value given, Nothing included, yet Copy and Equals call into all
				' three lists, so each must hold an instance when they run.
				myFullColorCounterList = Value
			End Set
		End Property
		''' <summary>
		''' モノクロ総数情報リストを保持します
		''' </summary>
		Private myBlackCounterList As New Counter.CPaperSheetInfoList
		''' <summary>
		''' モノクロ総数情報リストを保持します
		''' </summary>
		Public Property BlackCounterInfoList() As Counter.CPaperSheetInfoList
			Get
				Return myBlackCounterList
			End Get
			Set(ByVal Value As Counter.CPaperSheetInfoList)
				myBlackCounterList = Value
			End Set
		End Property
		''' <summary>
		''' 二色カラー総数情報リストを保持します
		''' </summary>
		Private myDoubleColorCounterList As New Counter.CPaperSheetInfoList
		''' <summary>
		''' 二色カラー総数情報リストを保持します
		''' </summary>
		Public Property DoubleColorCounterInfoList() As Counter.CPaperSheetInfoList
			Get
				Return myDoubleColorCounterList
			End Get
			Set(ByVal Value As Counter.CPaperSheetInfoList)
				myDoubleColorCounterList = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()

		End Sub

		''' <summary>
		''' このオブジェクトの新しいインスタンスを生成します
		''' </summary>
		Public Function Copy() As CPaperSheetInfo
			Dim pCloneObj As CPaperSheetInfo = New CPaperSheetInfo

			With pCloneObj
				' Each field receives what its list's Copy returns, replacing the instance the new
				' object's field initialiser created.
				.FullColorCounterInfoList = Me.FullColorCounterInfoList.Copy
				.BlackCounterInfoList = Me.BlackCounterInfoList.Copy
				.DoubleColorCounterInfoList = Me.DoubleColorCounterInfoList.Copy
			End With

			Return pCloneObj
		End Function

		''' <summary>
		''' 同一性の検証
		''' </summary>
		Public Function Equals(ByVal objInfo As CPaperSheetInfo) As Boolean
			' objInfo must not be Nothing, as its lists are read without a check.
			Dim pCloneObj As CPaperSheetInfo = objInfo

			' Order is full colour, black, then two-colour; the first list that differs returns
			' False and the remaining lists go unchecked.
			If Not Me.FullColorCounterInfoList.Equals(pCloneObj.FullColorCounterInfoList) Then
				Return False

			End If


			If Not Me.BlackCounterInfoList.Equals(pCloneObj.BlackCounterInfoList) Then
				Return False

			End If


			If Not Me.DoubleColorCounterInfoList.Equals(pCloneObj.DoubleColorCounterInfoList) Then
				Return False

			End If

			Return True 'すべてcompare OK

		End Function

	End Class
End Namespace
