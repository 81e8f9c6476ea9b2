' Records a current level as two strings, LevelPer and LevelState, with Copy and Equals working
' over both.
Option Strict On
Option Explicit On

Namespace Common

	''' <summary>
	''' The XmlType attribute makes XmlSerializer use the name CurrentLevel for this type instead of
	''' the class name.
	''' </summary>
	<System.Xml.Serialization.XmlType("CurrentLevel")> Public Class CCommonPaperCurrentLevel

#Region "Constructor"
		Public Sub New()
		End Sub
#End Region


		Private myLevelPer As String = ""
		Public Property LevelPer() As String
			Get
				Return myLevelPer
			End Get
			Set(ByVal Value As String)
				myLevelPer = Value
			End Set
		End Property

		Private myLevelState As String = ""
		Public Property LevelState() As String
			Get
				Return myLevelState
			End Get
			Set(ByVal Value As String)
				myLevelState = Value
			End Set
		End Property

#Region " Function "

#Region " Copy "
		Public Function Copy() As CCommonPaperCurrentLevel
			Dim objInfo As New CCommonPaperCurrentLevel
			With objInfo
				.LevelPer = Me.LevelPer
				.LevelState = Me.LevelState
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Compares LevelPer before LevelState and returns False at the first difference. The
		''' values are never parsed, so "50" and "50.0" differ.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
										CCommonPaperCurrentLevel) As Boolean

			With objInfo
				If Not Me.LevelPer.Equals(.LevelPer) Then
					Return False
				End If
				If Not Me.LevelState.Equals(.LevelState) Then
					Return False
				End If

			End With

			Return True
		End Function

#End Region

#End Region

	End Class
End Namespace
