' Wraps the list of header/footer stamp entries used by the administration settings. Copy hands
' the list to its own Copy, and Equals defers to the list's Equals, so how entries are duplicated
' and matched is decided by the list class.
Namespace AdminSetting.Permanent
	Public Class CHeaderFooterInf

		' ======================================================================================
		' プロパティ定義
		' ======================================================================================
		''' <summary>
		''' ヘッダー／フッター情報
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
        Public Property HeaderFooterStampList() As New Parameter.CHeaderFooterStampList

		' ======================================================================================
		'　コンストラクタ
		' ======================================================================================
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
            ' Replaces the list the property initializer already created with another new one.
            Me.HeaderFooterStampList = New Parameter.CHeaderFooterStampList
		End Sub

		' ======================================================================================
		'　メソッド
		' ======================================================================================

		''' <summary>
		''' コピー作成
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CHeaderFooterInf
			' オブジェクト作成
			Dim cls As New CHeaderFooterInf

            ' コピー
            cls.HeaderFooterStampList = Me.HeaderFooterStampList.Copy

            Return cls
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>同じか：True／異なる：False</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CHeaderFooterInf) As Boolean
			Dim ret As Boolean
			Dim _obj As CHeaderFooterInf
			_obj = objInfo

			' objInfo must not be Nothing. The result is exactly the outcome of the list
			' comparison.
			If (Me.HeaderFooterStampList.Equals(_obj.HeaderFooterStampList) = False) Then
				ret = False
			Else
				_obj = Nothing
				ret = True
			End If

			Return ret
		End Function
	End Class
End Namespace
