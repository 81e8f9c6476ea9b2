' Carries five string settings for a shared GUI: whether it is used, whether to show a save check,
' the user's check, a title and a language. Copy duplicates all five into a new instance, and
' Equals compares them field by field, stopping at the first mismatch.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonCommonGUIFlg

#Region "Constructor"
		Public Sub New()
		End Sub
#End Region

		''' <summary>
		''' Each backing field in this class is initialised at declaration rather than left Nothing,
		''' so Copy and Equals can call string methods on a freshly constructed instance.
		''' </summary>
		Private myUsingCommonGui As String = ""
		Public Property UsingCommonGui() As String
			Get
				Return myUsingCommonGui
			End Get
			Set(ByVal Value As String)
				myUsingCommonGui = Value
			End Set
		End Property

		Private myShowSaveCheck As String = ""
		Public Property ShowSaveCheck() As String
			Get
				Return myShowSaveCheck
			End Get
			Set(ByVal Value As String)
				myShowSaveCheck = Value
			End Set
		End Property

		Private myUserChecked As String = ""
		Public Property UserChecked() As String
			Get
				Return myUserChecked
			End Get
			Set(ByVal Value As String)
				myUserChecked = Value
			End Set
		End Property

		Private myTitle As String = ""
		Public Property Title() As String
			Get
				Return myTitle
			End Get
			Set(ByVal Value As String)
				myTitle = Value
			End Set
		End Property

		Private myLanguage As String = ""
		Public Property Language() As String
			Get
				Return myLanguage
			End Get
			Set(ByVal Value As String)
				myLanguage = Value
			End Set
		End Property

#Region " Function "

#Region " Copy "
		Public Function Copy() As CCommonCommonGUIFlg
			Dim objInfo As New CCommonCommonGUIFlg
			With objInfo
				.UsingCommonGui = Me.UsingCommonGui
				.ShowSaveCheck = Me.ShowSaveCheck
				.UserChecked = Me.UserChecked
				.Title = Me.Title
				.Language = Me.Language

			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Uses String.Equals, an ordinal, case-sensitive comparison, so a Language of "en" and one
		''' of "EN" are unequal. A Nothing field on this side, or a Nothing objInfo, raises
		''' NullReferenceException rather than returning False.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
							CCommonCommonGUIFlg) As Boolean

			With objInfo

				If Not Me.UsingCommonGui.Equals(.UsingCommonGui) Then
					Return False
				End If
				If Not Me.ShowSaveCheck.Equals(.ShowSaveCheck) Then
					Return False
				End If
				If Not Me.UserChecked.Equals(.UserChecked) Then
					Return False
				End If
				If Not Me.Title.Equals(.Title) Then
					Return False
				End If
				If Not Me.Language.Equals(.Language) Then
					Return False
				End If

			End With
			Return True
		End Function

#End Region

#End Region

	End Class

End Namespace
