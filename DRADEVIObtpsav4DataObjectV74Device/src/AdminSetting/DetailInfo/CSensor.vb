' Keeps a single color-space string, which the constructor sets to FullColor, and provides Copy,
' Equals and an IsColor flag derived from it.
Namespace AdminSetting.DetailInfo
	Public Class CSensor
		Private Const COLORSPACE_COLOR As String = "FullColor"
		Private myColorSpace As String

		Public Property ColorSpace() As String
			Get
				Return myColorSpace
			End Get
			Set(ByVal Value As String)
				myColorSpace = Value
			End Set
		End Property

		Public Sub New()
			myColorSpace = COLORSPACE_COLOR
		End Sub

		Public Function Copy() As CSensor
			Dim objInfo As New CSensor
			objInfo.ColorSpace = Me.ColorSpace
			Return objInfo
		End Function

		Public Function Equals(ByVal objInfo As CSensor) As Boolean
			If Me.ColorSpace.Equals(objInfo.ColorSpace) = False Then
				Return False
			Else
				Return True
			End If
		End Function

		Public ReadOnly Property IsColor() As Boolean

			Get
				' An unset or empty value gives False. Any other value is True only if it equals
				' FullColor ordinally, so "FULLCOLOR" returns False.
				If (myColorSpace Is Nothing) OrElse (("".Equals(myColorSpace) = True)) Then
					Return False
				End If
				If COLORSPACE_COLOR.Equals(myColorSpace) Then
					Return True
				Else
					Return False
				End If
			End Get
		End Property

	End Class
End Namespace
