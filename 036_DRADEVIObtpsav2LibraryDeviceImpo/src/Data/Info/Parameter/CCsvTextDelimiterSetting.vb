Imports System.Windows.Forms

Namespace Data.Info.Parameter
	''' <summary>
	''' CSV/テキストのデリミタ設定格納クラス
	''' </summary>
	Friend Class CCsvTextDelimiterSetting

		''' <summary>
		''' 取込開始行指定
		''' </summary>
		Friend Property HeaderStartRowCheck() As Boolean

		''' <summary>
		''' 開始する行
		''' </summary>
		''' <remarks>0始まり
		''' 1行目を開始行とするには初期化時点で0を設定
		''' </remarks>
		Friend Property HeaderStartRow() As Integer

		''' <summary>
		''' プレビューで行を選択する時の行情報
		''' </summary>
		''' <remarks>プレビューの行情報を0でなくHeaderStartRowに合わせるために必要なくなった
		''' </remarks>
		Friend Property HeaderStartRowSetting() As Integer

		''' <summary>
		''' TAB区切りのチェック状態
		''' </summary>
		Friend Property ChkTab() As Boolean

		''' <summary>
		''' カンマ区切りのチェック状態
		''' </summary>
		Friend Property ChkComma() As Boolean

		''' <summary>
		''' セミコロン区切りのチェック状態
		''' </summary>
		Friend Property ChkSemicolon() As Boolean

		''' <summary>
		''' スペース区切りのチェック状態
		''' </summary>
		Friend Property ChkSpace() As Boolean

		''' <summary>
		''' その他区切りのチェック状態
		''' </summary>
		Friend Property ChkOther() As Boolean

		''' <summary>
		''' デリミタ設定
		''' </summary>
		Friend Property Delimiter() As String

		''' <summary>
		''' クォーテーション設定
		''' </summary>
		Friend Property QuotationMarkIndex() As Integer

	End Class

End Namespace
