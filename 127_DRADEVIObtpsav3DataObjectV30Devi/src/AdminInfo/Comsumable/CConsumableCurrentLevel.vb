' Holds a consumable's remaining level as two strings, LevelPer and LevelState, with the
' field-by-field Copy and Equals that CConsumable calls.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
	''' <summary>
	''' CConsumableCurrentLevel
	''' </summary>
	<XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Comsumable")> _
	Public Class CConsumableCurrentLevel

#Region "Member"

		''' <summary>
		''' Both values are stored as text, not numbers, so Equals treats "50" and "050" as
		''' different.
		''' </summary>
		Private myLevelPer As String = ""
		Private myLevelState As String = ""

#End Region

#Region "Property"

		' LevelPer
		Public Property LevelPer() As String
			Get
				Return myLevelPer
			End Get
			Set(ByVal Value As String)
				myLevelPer = Value
			End Set
		End Property

		' LevelState
		Public Property LevelState() As String
			Get
				Return myLevelState
			End Get
			Set(ByVal Value As String)
				myLevelState = Value
			End Set
		End Property

#End Region

#Region "Function"

		' copy
		Public Function Copy() As CConsumableCurrentLevel

			Dim newConsumableCurrentLevel As New CConsumableCurrentLevel
			With newConsumableCurrentLevel
				.LevelPer = Me.LevelPer
				.LevelState = Me.LevelState
			End With
			Return newConsumableCurrentLevel

		End Function

		' Equals
		Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean

			' Compares both fields ordinally and case-sensitively. A Nothing objInfo throws
			' NullReferenceException rather than returning False.
			With objInfo
				If (Not Me.LevelPer.Equals(.LevelPer)) Then Return False
				If (Not Me.LevelState.Equals(.LevelState)) Then Return False
			End With
			Return True

		End Function

#End Region

	End Class
End Namespace
