Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' 出力時間(Save as file)設定クラスです. 
	''' </summary>
	''' <remarks></remarks>
	Public Class COutputTimeSetting
		''' <summary>
		''' 時間設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Hour() As String
			Get
				Return myHour
			End Get
			Set(ByVal value As String)
				myHour = value
			End Set
		End Property
		''' <summary>
		''' Hour and Minute are text defaulting to "0". The setters do no parse or range check.
		''' </summary>
		Private myHour As String = "0"

		''' <summary>
		''' 分設定/取得で使用します.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Minute() As String
			Get
				Return myMinute
			End Get
			Set(ByVal value As String)
				myMinute = value
			End Set
		End Property
		Private myMinute As String = "0"

		''' <summary>
		''' オブジェクトの内容をコピーするメソッド
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As COutputTimeSetting
			Dim obj As New COutputTimeSetting

			With obj
				.Hour = Me.Hour
				.Minute = Me.Minute
			End With

			Return obj
		End Function

		''' <summary>
		''' オブジェクトの内容を比較するメソッド
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As COutputTimeSetting) As Boolean
			With objInfo
				' Values are compared as text, so "0" and "00" count as different times. objInfo
				' must not be Nothing.
				If Not Me.Hour.Equals(.Hour) Then
					Return False
				End If

				If Not Me.Minute.Equals(.Minute) Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace
