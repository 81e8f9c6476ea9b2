Option Strict On

Namespace AdminSetting.Permanent.Parameter

	''' <summary>Density shift setting information class</summary>
	Public Class CDensityShift

#Region " Member "
		''' <summary>Textphot member variable</summary>
		Private myTextPhot As String

		''' <summary>Text member variable</summary>
		Private myText As String

		''' <summary>Photo member variable</summary>
		Private myPhoto As String

		''' <summary>Pencil member variable</summary>
		Private myPencil As String

#End Region

#Region " Constructors & Destructors "
		''' <summary>Constructor</summary>
		Public Sub New()

			'Initialize
			myTextPhot = ""
			' All four fields start empty. A new instance is unequal to any populated one.
			myText = ""
			myPhoto = ""
			myPencil = ""
		End Sub

#End Region

#Region " Public Method "
		''' <summary>Copies this CDensityShift instance</summary>
		''' <returns>CDensityShift instance</returns>
		Public Function Copy() As CDensityShift
			' The four strings are copied into a separate instance.
			Dim objCopy As New CDensityShift
			With objCopy
				.TextPhot = TextPhot
				.Text = Text
				.Photo = Photo
				.Pencil = Pencil
			End With
			Return objCopy
		End Function

		''' <summary>CDensityShiftがcopyされたか判断する</summary>
		''' <returns> ok: True　false： False　</returns>
		Public Function Equals(ByVal objInfo As CDensityShift) As Boolean
			With objInfo
				' Values are compared as text, so "0" and "+0" are different. A Nothing field on
				' this side throws.
				If Not TextPhot.Equals(objInfo.TextPhot) Then Return False
				If Not Text.Equals(objInfo.Text) Then Return False
				If Not Photo.Equals(objInfo.Photo) Then Return False
				If Not Pencil.Equals(objInfo.Pencil) Then Return False
			End With
			Return True
		End Function
#End Region

#Region " Property "
		''' <summary>Gets or sets the TextPhot property</summary>
		Public Property TextPhot() As String
			Get
				Return myTextPhot
			End Get
			Set(ByVal Value As String)
				myTextPhot = Value
			End Set
		End Property

		''' <summary>Gets or sets the Text property</summary>
		Public Property Text() As String
			Get
				Return myText
			End Get
			Set(ByVal Value As String)
				myText = Value
			End Set
		End Property

		''' <summary>Gets or sets the Photo property</summary>
		Public Property Photo() As String
			Get
				Return myPhoto
			End Get
			Set(ByVal Value As String)
				myPhoto = Value
			End Set
		End Property

		''' <summary>Gets or sets the Pencil property</summary>
		Public Property Pencil() As String
			Get
				Return myPencil
			End Get
			Set(ByVal Value As String)
				myPencil = Value
			End Set
		End Property


#End Region

    End Class

End Namespace
