Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Pbxクラスです
	''' </summary>
	''' <remarks></remarks>
	Public Class CPbx


		''' <summary>
		''' 使用する／使用しないの設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal value As String)
				myEnable = value
			End Set
		End Property
		''' <summary>
		''' Enable holds "True"/"False" text. This class has no Boolean accessor for it, so callers
		''' handle the text directly.
		''' </summary>
		Private myEnable As String = "False"

		''' <summary>
		''' 外線アクセスコード設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property OutlineAccessCode() As String
			Get
				Return myOutlineAccessCode
			End Get
			Set(ByVal value As String)
				myOutlineAccessCode = value
			End Set
		End Property
		Private myOutlineAccessCode As String = ""

		''' <summary>
		''' オブジェクトの内容をコピーするメソッド
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CPbx
			Dim obj As New CPbx

			With obj
				.Enable = Me.Enable
				.OutlineAccessCode = Me.OutlineAccessCode
			End With

			Return obj
		End Function

		''' <summary>
		''' オブジェクトの内容を比較するメソッド
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CPbx) As Boolean
			With objInfo
				' The text comparison is ordinal, so "False" and "false" are unequal. objInfo must
				' not be Nothing.
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If

				If Not Me.OutlineAccessCode.Equals(.OutlineAccessCode) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
