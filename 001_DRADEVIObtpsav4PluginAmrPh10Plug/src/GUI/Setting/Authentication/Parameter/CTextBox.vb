Imports System.Windows.Forms

Namespace GUI.Setting.Authentication.Parameter

	''' <summary>
	'''   Authentication「テキストボックス・コントロールグループ」
	''' </summary>
	''' <remarks></remarks>	
	Public Class CTextBox

		''' <summary>
		''' Starts True and only Compare sets it False, so one instance covers one selection.
		''' </summary>
		Private myCheckState As CheckState = CheckState.Unchecked
		Private myEquals As Boolean = True

		''' <summary>
		'''   チェックボックスの値
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CheckState() As CheckState
			Get
				CheckState = myCheckState
			End Get
			Set(ByVal Value As CheckState)
				myCheckState = Value
			End Set
		End Property

		''' <summary>
		'''   全てのコントロールグループが比較対象の値と同じであればTrue、異なる場合はFalseを返す
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Equals() As Boolean
			Get
				Equals = myEquals
			End Get
			Set(ByVal Value As Boolean)
				myEquals = Value
			End Set
		End Property

		''' <summary>
		'''   テキストボックスの使用可・不可を返す
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public ReadOnly Property Enabled() As Boolean
			Get
				' The box stays editable only while every compared entry held the same text.
				Enabled = myEquals
			End Get
		End Property

		''' <summary>
		'''   テキストボックスとの「比較・格納」：「比較」実行
		''' </summary>
		''' <param name="strEdit"></param>
		''' <param name="strList"></param>
		''' <remarks></remarks>
		Public Sub Compare(ByRef strEdit As String, _
						   ByVal strList As String _
						   )

			' After the first difference, later entries are skipped and strEdit stays blank. For
			' example, "A", "A", "B" leaves it blank and disabled.
			If myEquals Then
				If (strList <> strEdit) Then
					strEdit = ""
					myEquals = False
				End If
			End If
		End Sub

		''' <summary>
		'''   テキストボックスとの「比較・格納」：「格納」実行
		''' </summary>
		''' <param name="strEdit"></param>
		''' <param name="strList"></param>
		''' <remarks></remarks>
		Public Sub Move(ByRef strEdit As String, _
						ByRef strList As String _
						)

			' Only Checked writes; Unchecked and Indeterminate leave strList as it was.
			If (myCheckState = CheckState.Checked) Then
				strList = strEdit
			End If

		End Sub

	End Class

End Namespace
