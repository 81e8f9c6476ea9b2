' Describes one consumable as XML-serializable data: name, type and color strings plus three
' nested objects for the current level, the start date and the forecast end date. The nested
' objects are created when their fields are initialized, so a new instance holds no Nothing
' members until a setter puts one there. CConsumable.Copy and Equals delegate to the nested
' classes' own Copy and Equals. Those work on strings in the same way as the outer class, which
' gives a copy at every depth and a member-wise comparison.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.ComponentModel.DefaultValueAttribute


Namespace AdminInfo.Comsumable

	''' <summary>
	''' The setters accept any value, including Nothing. Once a nested member is Nothing, Copy and
	''' Equals throw NullReferenceException on it.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Comsumable")> Public Class CConsumable
		Private myName As String = ""
		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal Value As String)
				myName = Value
			End Set
		End Property
		Private myCurrentLevel As New CConsumableCurrentLevel
		Public Property CurrentLevel() As CConsumableCurrentLevel
			Get
				Return myCurrentLevel
			End Get
			Set(ByVal Value As CConsumableCurrentLevel)
				myCurrentLevel = Value
			End Set
		End Property
		Private myStartDate As New CStartDate
		Public Property StartDate() As CStartDate
			Get
				Return myStartDate
			End Get
			Set(ByVal Value As CStartDate)
				myStartDate = Value
			End Set
		End Property
		Private myEndForecast As New CEndForecast
		Public Property EndForecast() As CEndForecast
			Get
				Return myEndForecast
			End Get
			Set(ByVal Value As CEndForecast)
				myEndForecast = Value
			End Set
		End Property
		Private myType As String = ""
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		Private myColor As String = ""
		Public Property Color() As String
			Get
				Return myColor
			End Get
			Set(ByVal Value As String)
				myColor = Value
			End Set
		End Property

		Public Function Copy() As CConsumable
			Dim ret As New CConsumable
			With ret
				.Name = Me.Name
				' Inside With ret, unqualified names refer to this instance, so the source's
				' nested objects are copied through their own Copy. The result shares no level or
				' date objects with the source, and changing ret.CurrentLevel.LevelPer later
				' leaves this instance untouched.
				.CurrentLevel = CurrentLevel.Copy
				.StartDate = StartDate.Copy
				.EndForecast = EndForecast.Copy
				.Type = Me.Type
				.Color = Me.Color
			End With
			Return ret
		End Function

		''' <summary>
		''' Checks Name, CurrentLevel, StartDate, EndForecast, Type and Color in that order and
		''' returns False at the first difference; a Nothing argument throws NullReferenceException.
		''' </summary>
		Public Function Equals(ByVal objInfo As CConsumable) As Boolean
			With objInfo
				If Name.Equals(.Name) = False Then Return False
				If CurrentLevel.Equals(.CurrentLevel) = False Then Return False
				If StartDate.Equals(.StartDate) = False Then Return False
				If EndForecast.Equals(.EndForecast) = False Then Return False
				If Type.Equals(.Type) = False Then Return False
				If Color.Equals(.Color) = False Then Return False
			End With
			Return True
		End Function

		Public Sub New()

		End Sub
	End Class

	''' <summary>
	''' LevelPer and LevelState are stored as text, so a level of "50" and one of "050" compare
	''' unequal.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Comsumable")> Public Class CConsumableCurrentLevel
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

		Public Function Copy() As CConsumableCurrentLevel
			Dim ret As New CConsumableCurrentLevel
			With ret
				.LevelPer = Me.LevelPer
				.LevelState = Me.LevelState
			End With
			Return ret
		End Function

		Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
			With objInfo
				If LevelPer.Equals(.LevelPer) = False Then Return False
				If LevelState.Equals(.LevelState) = False Then Return False
			End With
			Return True
		End Function

		Public Sub New()

		End Sub
	End Class


	''' <summary>
	''' Year, Month and Day stay separate strings that are never combined or validated. Month "1"
	''' and Month "01" therefore differ in Equals, and an impossible day is kept as given.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Comsumable")> Public Class CEndForecast
		Private myYear As String = ""
		Public Property Year() As String
			Get
				Return myYear
			End Get
			Set(ByVal Value As String)
				myYear = Value
			End Set
		End Property
		Private myMonth As String = ""
		Public Property Month() As String
			Get
				Return myMonth
			End Get
			Set(ByVal Value As String)
				myMonth = Value
			End Set
		End Property
		Private myDay As String = ""
		Public Property Day() As String
			Get
				Return myDay
			End Get
			Set(ByVal Value As String)
				myDay = Value
			End Set
		End Property

		Public Function Copy() As CEndForecast
			Dim ret As New CEndForecast
			With ret
				.Year = Me.Year
				.Month = Me.Month
				.Day = Me.Day
			End With
			Return ret
		End Function

		Public Function Equals(ByVal objInfo As CEndForecast) As Boolean
			With objInfo
				If Year.Equals(.Year) = False Then Return False
				If Month.Equals(.Month) = False Then Return False
				If Day.Equals(.Day) = False Then Return False
			End With
			Return True
		End Function

		Public Sub New()

		End Sub
	End Class

	''' <summary>
	''' Follows the same storage and comparison rules as CEndForecast, but the two are distinct
	''' types, so one cannot be passed where the other is expected.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Comsumable")> Public Class CStartDate
		Private myYear As String = ""
		Public Property Year() As String
			Get
				Return myYear
			End Get
			Set(ByVal Value As String)
				myYear = Value
			End Set
		End Property
		Private myMonth As String = ""
		Public Property Month() As String
			Get
				Return myMonth
			End Get
			Set(ByVal Value As String)
				myMonth = Value
			End Set
		End Property
		Private myDay As String = ""
		Public Property Day() As String
			Get
				Return myDay
			End Get
			Set(ByVal Value As String)
				myDay = Value
			End Set
		End Property

		Public Function Copy() As CStartDate
			Dim ret As New CStartDate
			With ret
				.Year = Me.Year
				.Month = Me.Month
				.Day = Me.Day
			End With
			Return ret
		End Function

		Public Function Equals(ByVal objInfo As CStartDate) As Boolean
			With objInfo
				If Year.Equals(.Year) = False Then Return False
				If Month.Equals(.Month) = False Then Return False
				If Day.Equals(.Day) = False Then Return False
			End With
			Return True
		End Function

		Public Sub New()

		End Sub
	End Class

End Namespace
