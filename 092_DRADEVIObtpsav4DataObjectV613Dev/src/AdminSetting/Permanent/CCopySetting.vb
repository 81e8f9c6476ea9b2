' Holds the copy-function administration settings: twelve string values plus a nested automatic
' paper selection object of type CAmsSelect. The constructor resets every member to its default.
' Copy builds a new instance by copying the strings and calling CAmsSelect.Copy. Equals compares
' all thirteen members in declaration order and returns False at the first difference.
Namespace AdminSetting.Permanent
	Public Class CCopySetting

		' ======================================================================================
		' プロパティ定義
		' ======================================================================================
		''' <summary>
		''' オートソート
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AutoSort() As String = String.Empty
		''' <summary>
		''' 倍率
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Magnification() As String = String.Empty
		''' <summary>
		''' Ａ６サイズ用紙</summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property A6WithPaostCard() As String = String.Empty
		''' <summary>
		''' 小サイズコピー</summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SmallSizeCopy() As String = String.Empty
		''' <summary>
		''' 自動製本
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AutoBooklet() As String = String.Empty
		''' <summary>
		''' 両面中とじ用紙トレイ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property InterSheetTray() As String = String.Empty
		''' <summary>
		''' 区切り/裏表紙優先用紙トレイ</summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PriorityBrankSheetTray() As String = String.Empty
		''' <summary>
		''' 自動用紙選択設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property AmsSelect() As New AdminSetting.Permanent.Parameter.CAmsSelect
		''' <summary>
		''' 用紙トレイ優先選択
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ForceTraySelect() As String = String.Empty
		''' <summary>
		''' 裏紙使用枚数優先選択</summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ReversePaper() As String = String.Empty
		''' <summary>
		''' コピー方向</summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PlatenCopyDirection() As String = String.Empty
		''' <summary>
		''' 印刷有効桁移動量</summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ValidDigitShiftValue() As String = String.Empty
		''' <summary>
		''' 三つ折りの排紙方向</summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ThreeFoldingSide() As String = String.Empty

		' ======================================================================================
		'　コンストラクタ
		' ======================================================================================
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' The property initializers have already run by this point, so these assignments
			' restate the same defaults. A new instance ends with twelve empty strings and a newly
			' constructed CAmsSelect.
			Me.AutoSort = String.Empty
			Me.Magnification = String.Empty
			Me.A6WithPaostCard = String.Empty
			Me.SmallSizeCopy = String.Empty
			Me.AutoBooklet = String.Empty
			Me.InterSheetTray = String.Empty
            Me.PriorityBrankSheetTray = String.Empty
            ' Replaces the CAmsSelect created by the property initializer with another new one;
            ' the first is discarded.
            Me.AmsSelect = New AdminSetting.Permanent.Parameter.CAmsSelect
			Me.ForceTraySelect = String.Empty
			Me.ReversePaper = String.Empty
			Me.PlatenCopyDirection = String.Empty
			Me.ValidDigitShiftValue = String.Empty
			Me.ThreeFoldingSide = String.Empty
		End Sub

		' ======================================================================================
		'　メソッド
		' ======================================================================================

		''' <summary>
		''' コピー作成
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CCopySetting
			' オブジェクト作成
			Dim cls As New CCopySetting

			' コピー
			cls.AutoSort = Me.AutoSort
			cls.Magnification = Me.Magnification
			cls.A6WithPaostCard = Me.A6WithPaostCard
			cls.SmallSizeCopy = Me.SmallSizeCopy
			cls.AutoBooklet = Me.AutoBooklet
			cls.InterSheetTray = Me.InterSheetTray
			cls.PriorityBrankSheetTray = Me.PriorityBrankSheetTray
			' The nested selection object goes through CAmsSelect.Copy instead of sharing the same
			' reference. The string members can simply be assigned because strings are immutable,
			' but a shared CAmsSelect would let edits made through one object show in the other.
			cls.AmsSelect = Me.AmsSelect.Copy
			cls.ForceTraySelect = Me.ForceTraySelect
			cls.ReversePaper = Me.ReversePaper
			cls.PlatenCopyDirection = Me.PlatenCopyDirection
			cls.ValidDigitShiftValue = Me.ValidDigitShiftValue
			cls.ThreeFoldingSide = Me.ThreeFoldingSide

			Return cls
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>同じか：True／異なる：False</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CCopySetting) As Boolean
			Dim ret As Boolean
			Dim _obj As CCopySetting
			_obj = objInfo

			' objInfo must not be Nothing, and every compared string on both sides must be
			' non-Nothing. The defaults are empty strings, so this holds unless a caller assigns
			' Nothing. Comparisons are ordinal and case-sensitive: "Off" against "off" gives
			' False.
			If (Me.AutoSort.Equals(_obj.AutoSort) = False) Then
				ret = False
			ElseIf (Me.Magnification.Equals(_obj.Magnification) = False) Then
				ret = False
			ElseIf (Me.A6WithPaostCard.Equals(_obj.A6WithPaostCard) = False) Then
				ret = False
			ElseIf (Me.SmallSizeCopy.Equals(_obj.SmallSizeCopy) = False) Then
				ret = False
			ElseIf (Me.AutoBooklet.Equals(_obj.AutoBooklet) = False) Then
				ret = False
			ElseIf (Me.InterSheetTray.Equals(_obj.InterSheetTray) = False) Then
				ret = False
			ElseIf (Me.PriorityBrankSheetTray.Equals(_obj.PriorityBrankSheetTray) = False) Then
				ret = False
			ElseIf (Me.AmsSelect.Equals(_obj.AmsSelect) = False) Then
				' Delegates to CAmsSelect.Equals, whose own rules decide whether two selection
				' objects count as equal.
				ret = False
			ElseIf (Me.ForceTraySelect.Equals(_obj.ForceTraySelect) = False) Then
				ret = False
			ElseIf (Me.ReversePaper.Equals(_obj.ReversePaper) = False) Then
				ret = False
			ElseIf (Me.PlatenCopyDirection.Equals(_obj.PlatenCopyDirection) = False) Then
				ret = False
			ElseIf (Me.ValidDigitShiftValue.Equals(_obj.ValidDigitShiftValue) = False) Then
				ret = False
			ElseIf (Me.ThreeFoldingSide.Equals(_obj.ThreeFoldingSide) = False) Then
				' This is the last member checked, so reaching Else means all thirteen members
				' matched.
				ret = False
			Else
				_obj = Nothing
				ret = True
			End If

			Return ret
		End Function
	End Class
End Namespace
