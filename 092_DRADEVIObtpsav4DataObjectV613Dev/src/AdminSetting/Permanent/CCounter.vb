' Groups the counter administration settings: a collection of size-based page/copy counter
' settings and a per-function count setting. Copy and Equals do no work of their own beyond
' handing each member to that member's Copy or Equals, so the deep-copy and equality rules live in
' those two classes.
Namespace AdminSetting.Permanent
	Public Class CCounter
		' ======================================================================================
		' プロパティ定義
		' ======================================================================================
		''' <summary>
		''' ページ数/部数カウンター
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SizeCounterSettingList() As AdminSetting.Permanent.Parameter.CSizeCounterSettingCollection = New Parameter.CSizeCounterSettingCollection
		''' <summary>
		''' 機能別カウント設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property FunctionCountSetting() As AdminSetting.Permanent.Parameter.CFunctionCountSetting = New AdminSetting.Permanent.Parameter.CFunctionCountSetting

		' ======================================================================================
		'　コンストラクタ
		' ======================================================================================
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Replaces the instances the property initializers already created, so a new object
			' starts with a newly constructed collection and function count setting.
			Me.SizeCounterSettingList = New Parameter.CSizeCounterSettingCollection
			Me.FunctionCountSetting = New Parameter.CFunctionCountSetting
		End Sub

		' ======================================================================================
		'　メソッド
		' ======================================================================================

		''' <summary>
		''' コピー作成
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CCounter
			' オブジェクト作成
			Dim cls As New CCounter

            ' コピー
            cls.SizeCounterSettingList = Me.SizeCounterSettingList.Copy
            cls.FunctionCountSetting = Me.FunctionCountSetting.Copy

			Return cls
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>同じか：True／異なる：False</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean
			Dim ret As Boolean
			Dim _obj As CCounter
			_obj = objInfo

			' objInfo must not be Nothing. The collection is compared first, and the function
			' count setting is compared only if the collections are equal.
			If (Me.SizeCounterSettingList.Equals(_obj.SizeCounterSettingList) = False) Then
				ret = False
			ElseIf (Me.FunctionCountSetting.Equals(_obj.FunctionCountSetting) = False) Then
				ret = False
			Else
				_obj = Nothing
				ret = True
			End If

			Return ret
		End Function
	End Class
End Namespace
