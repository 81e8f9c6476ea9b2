' Holds two bin-count values as strings that start empty and are not parsed. Copy transfers both
' to a new instance and Equals compares them ordinally, returning False at the first difference.
Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' ビン数設定
	''' </summary>
	''' <remarks></remarks>
	Public Class CBinSetting

		''' <summary>ビン数1</summary>
		Private myTray1 As String = ""

		''' <summary>ビン数2</summary>
		Private myTray2 As String = ""


		''' <summary>ビン数1</summary>
		Public Property Tray1() As String
			Get
				' Text comparison applies, so "1" and "01" differ to Equals.
				Return myTray1
			End Get
			Set(ByVal value As String)
				myTray1 = value
			End Set
		End Property

		''' <summary>ビン数2</summary>
		Public Property Tray2() As String
			Get
				Return myTray2
			End Get
			Set(ByVal value As String)
				myTray2 = value
			End Set
		End Property


		''' <summary>
		''' インスタンスをコピーする
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Copy() As CBinSetting
			' Both values are immutable strings, so nothing changeable is shared with the source.
			Dim objInstance As New CBinSetting
			With objInstance
				.Tray1 = Me.Tray1
				.Tray2 = Me.Tray2
			End With
			Return objInstance
		End Function


		''' <summary>
		''' 内容が等しいかをチェックする
		''' </summary>
		''' <param name="objInfo">対象</param>
		''' <returns>
		'''   true  = 等しい
		'''   false = 等しくない
		''' </returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CBinSetting) As Boolean
			' objInfo must not be Nothing, nor may either value on this side be Nothing.
			With objInfo
				If Me.Tray1.Equals(.Tray1) = False Then
					Return False
				ElseIf Me.Tray2.Equals(.Tray2) = False Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class
End Namespace
