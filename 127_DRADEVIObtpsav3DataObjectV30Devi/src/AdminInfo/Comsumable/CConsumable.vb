' Describes one consumable by its name, type and colour strings plus a CConsumableCurrentLevel
' object, serialized to XML. Copy and Equals handle the strings directly and delegate the level to
' CConsumableCurrentLevel's own Copy and Equals.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable
	''' <summary>
	''' CConsumable
	''' </summary>
	<XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Comsumable")> _
	Public Class CConsumable

#Region "Member"

		Private myName As String = ""
		''' <summary>
		''' The level is a nested object created with the consumable, so Copy and Equals can call
		''' into it without a Nothing check.
		''' </summary>
		Private myCurrentLevel As New CConsumableCurrentLevel
		Private myType As String = ""
		Private myColor As String = ""

#End Region

#Region "Property"

		' Name
		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal Value As String)
				myName = Value
			End Set
		End Property

		' CurrentLevel
		Public Property CurrentLevel() As CConsumableCurrentLevel
			Get
				Return myCurrentLevel
			End Get
			Set(ByVal Value As CConsumableCurrentLevel)
				myCurrentLevel = Value
			End Set
		End Property

		' Type
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

		' Color
		Public Property Color() As String
			Get
				Return myColor
			End Get
			Set(ByVal Value As String)
				myColor = Value
			End Set
		End Property

#End Region

#Region "Function"

		' copy
		Public Function Copy() As CConsumable

			Dim newConsumable As New CConsumable
			With newConsumable
				.Name = Me.Name
				' Unlike the string fields, the level needs its own Copy call; copying only the
				' reference would let edits to the copy's level change this object's level as
				' well.
				.CurrentLevel = Me.CurrentLevel.Copy()
				.Type = Me.Type
				.Color = Me.Color
			End With
			Return newConsumable

		End Function

		' Equals
		Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean

			With objInfo
				' Checks Name, then the level, then Type, then Color, and returns False at the
				' first difference. The string checks are ordinal and case-sensitive.
				If (Not Me.Name.Equals(.Name)) Then Return False
				If (Not Me.CurrentLevel.Equals(.CurrentLevel)) Then Return False
				If (Not Me.Type.Equals(.Type)) Then Return False
				If (Not Me.Color.Equals(.Color)) Then Return False
			End With
			Return True

		End Function

#End Region

	End Class
End Namespace
