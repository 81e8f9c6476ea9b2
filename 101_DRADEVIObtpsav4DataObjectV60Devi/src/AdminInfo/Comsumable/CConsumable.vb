' Models one consumable reading: its name, type and color as strings, plus three nested value
' objects for the current level, a start date and an end forecast. The field initializers create
' the nested objects, so a newly constructed CConsumable never holds Nothing in them. Copy and
' Equals recurse: CConsumable's versions call the matching Copy and typed Equals overloads of
' CConsumableCurrentLevel, CStartDate and CEndForecast, which handle their own string fields.
' Dates are kept as separate Year, Month and Day strings and are never parsed.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminInfo.Comsumable

Namespace AdminInfo.Comsumable
	<Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Comsumable")> _
	Public Class CConsumable
		Private myName As String = ""
		''' <summary>
		''' Created at construction so that CurrentLevel.Copy and CurrentLevel.Equals work on a
		''' fresh object. Assigning Nothing through the property makes this class's Copy and Equals
		''' fail at that member.
		''' </summary>
		Private myCurrentLevel As New CConsumableCurrentLevel
		Private myStartDate As New CStartDate
		Private myEndForecast As New CEndForecast
		Private myType As String = ""
		Private myColor As String = ""

		Public Property Name() As String
			Get
				Return myName
			End Get
			Set(ByVal Value As String)
				myName = Value
			End Set
		End Property

		Public Property CurrentLevel() As CConsumableCurrentLevel
			Get
				Return myCurrentLevel
			End Get
			Set(ByVal Value As CConsumableCurrentLevel)
				myCurrentLevel = Value
			End Set
		End Property

		Public Property StartDate() As CStartDate
			Get
				Return myStartDate
			End Get
			Set(ByVal Value As CStartDate)
				myStartDate = Value
			End Set
		End Property

		Public Property EndForecast() As CEndForecast
			Get
				Return myEndForecast
			End Get
			Set(ByVal Value As CEndForecast)
				myEndForecast = Value
			End Set
		End Property

		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property

		Public Property Color() As String
			Get
				Return myColor
			End Get
			Set(ByVal Value As String)
				myColor = Value
			End Set
		End Property

		Public Sub New()
		End Sub

		''' <summary>
		''' Deep copy. The nested objects are cloned through their own Copy, so changing the copy's
		''' CurrentLevel.LevelPer, for example, leaves the source as it was. The strings are shared,
		''' which is enough because a string cannot be changed in place.
		''' </summary>
		Public Function Copy() As CConsumable

			Dim objCopy As New CConsumable()

			With objCopy
				.Name = Me.Name
				.CurrentLevel = Me.CurrentLevel.Copy
				.StartDate = Me.StartDate.Copy
				.EndForecast = Me.EndForecast.Copy
				.Type = Me.Type
				.Color = Me.Color
			End With

			Return objCopy

		End Function

		''' <summary>
		''' Each check stops at the first difference. The nested checks bind to the typed overloads,
		''' such as Equals(CConsumableCurrentLevel), so they compare contents field by field.
		''' objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean

			With objInfo
				If Me.Name.Equals(.Name) Then
				Else
					Return False
				End If
				If Me.CurrentLevel.Equals(.CurrentLevel) Then
				Else
					Return False
				End If
				If Me.StartDate.Equals(.StartDate) Then
				Else
					Return False
				End If
				If Me.EndForecast.Equals(.EndForecast) Then
				Else
					Return False
				End If
				If Me.Type.Equals(.Type) Then
				Else
					Return False
				End If
				If Me.Color.Equals(.Color) Then
				Else
					Return False
				End If
			End With

			Return True

		End Function
	End Class

	''' <summary>
	''' A level reading held as two strings, LevelPer and LevelState. Nothing is parsed as a number,
	''' so Equals treats "50" and "050" as different values.
	''' </summary>
	<Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Comsumable")> _
	Public Class CConsumableCurrentLevel
		Private myLevelPer As String = ""
		Private myLevelState As String = ""

		Public Property LevelPer() As String
			Get
				Return myLevelPer
			End Get
			Set(ByVal Value As String)
				myLevelPer = Value
			End Set
		End Property

		Public Property LevelState() As String
			Get
				Return myLevelState
			End Get
			Set(ByVal Value As String)
				myLevelState = Value
			End Set
		End Property

		Public Sub New()
		End Sub

		Public Function Copy() As CConsumableCurrentLevel

			Dim objCopy As New CConsumableCurrentLevel()

			With objCopy
				.LevelPer = Me.LevelPer
				.LevelState = Me.LevelState
			End With

			Return objCopy

		End Function

		Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean

			With objInfo
				If Me.LevelPer.Equals(.LevelPer) Then
				Else
					Return False
				End If
				If Me.LevelState.Equals(.LevelState) Then
				Else
					Return False
				End If
			End With

			Return True

		End Function

	End Class

	''' <summary>
	''' The forecast end date is kept as three separate strings and compared as text, so a Month of
	''' "3" does not equal "03".
	''' </summary>
	<Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Comsumable")> _
	Public Class CEndForecast
		Private myYear As String = ""
		Private myMonth As String = ""
		Private myDay As String = ""

		Public Property Year() As String
			Get
				Return myYear
			End Get
			Set(ByVal Value As String)
				myYear = Value
			End Set
		End Property

		Public Property Month() As String
			Get
				Return myMonth
			End Get
			Set(ByVal Value As String)
				myMonth = Value
			End Set
		End Property

		Public Property Day() As String
			Get
				Return myDay
			End Get
			Set(ByVal Value As String)
				myDay = Value
			End Set
		End Property

		Public Sub New()
		End Sub

		Public Function Copy() As CEndForecast

			Dim objCopy As New CEndForecast()

			With objCopy
				.Year = Me.Year
				.Month = Me.Month
				.Day = Me.Day
			End With

			Return objCopy

		End Function

		Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean

			With objInfo
				If Me.Year.Equals(.Year) Then
				Else
					Return False
				End If
				If Me.Month.Equals(.Month) Then
				Else
					Return False
				End If
				If Me.Day.Equals(.Day) Then
				Else
					Return False
				End If
			End With

			Return True

		End Function

	End Class

	''' <summary>
	''' Same fields, Copy and typed Equals as CEndForecast, but a separate type. The typed Equals
	''' overloads therefore never pair a CStartDate with a CEndForecast.
	''' </summary>
	<Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Comsumable")> _
	Public Class CStartDate
		Private myYear As String = ""
		Private myMonth As String = ""
		Private myDay As String = ""

		Public Property Year() As String
			Get
				Return myYear
			End Get
			Set(ByVal Value As String)
				myYear = Value
			End Set
		End Property

		Public Property Month() As String
			Get
				Return myMonth
			End Get
			Set(ByVal Value As String)
				myMonth = Value
			End Set
		End Property

		Public Property Day() As String
			Get
				Return myDay
			End Get
			Set(ByVal Value As String)
				myDay = Value
			End Set
		End Property

		Public Sub New()
		End Sub

		Public Function Copy() As CStartDate

			Dim objCopy As New CStartDate()

			With objCopy
				.Year = Me.Year
				.Month = Me.Month
				.Day = Me.Day
			End With

			Return objCopy

		End Function

		Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean

			With objInfo
				If Me.Year.Equals(.Year) Then
				Else
					Return False
				End If
				If Me.Month.Equals(.Month) Then
				Else
					Return False
				End If
				If Me.Day.Equals(.Day) Then
				Else
					Return False
				End If
			End With

			Return True

		End Function
	End Class

End Namespace
