' Describes one consumable item: its name, type and color as strings, plus three nested records.
' These are the current level (percentage and state text), a start date and a forecast end date,
' with each date split into year, month and day strings. Every class here fills its fields in the
' constructor with empty strings or new nested objects, so no field is Nothing on a fresh
' instance. CConsumable.Copy copies its strings and calls each nested record's Copy, each of which
' builds a new instance, so the copy shares no mutable object with the source. Each Equals
' compares fields in declaration order, delegates nested ones, and stops at the first difference.
Namespace AdminInfo.Comsumable
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

        Public Sub New()
            myName = ""
            ' These nested objects must stay non-Nothing, because Copy and Equals call their
            ' methods without a check; assigning Nothing through a setter makes both throw
            ' NullReferenceException.
            myCurrentLevel = New CConsumableCurrentLevel
            myStartDate = New CStartDate
            myEndForecast = New CEndForecast
            myType = ""
            myColor = ""
        End Sub

        'Property
        Private myName As String
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Private myCurrentLevel As CConsumableCurrentLevel
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As CConsumableCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property

        Private myStartDate As CStartDate
        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal Value As CStartDate)
                myStartDate = Value
            End Set
        End Property

        Private myEndForecast As CEndForecast
        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal Value As CEndForecast)
                myEndForecast = Value
            End Set
        End Property

        Private myType As String
        ''' <summary>
        ''' The brackets escape Type, a VB keyword, so the property can keep that name, and the
        ''' serialized element is still called Type.
        ''' </summary>
        Public Property [Type]() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Private myColor As String
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        'Method
        Public Function Copy() As CConsumable
            Copy = New CConsumable
            With Copy
                .Name = Name
                ' The nested records are rebuilt through their own Copy, so editing the copy's
                ' level or dates leaves this object unchanged; the strings need no copying because
                ' they are immutable.
                .CurrentLevel = CurrentLevel.Copy
                .StartDate = StartDate.Copy
                .EndForecast = EndForecast.Copy
                .Type = [Type]
                .Color = Color
            End With
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Nested fields are compared with the Equals overloads of the
        ''' nested classes below, which compare their strings one by one.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            With objInfo
                If Not Name.Equals(objInfo.Name) Then Return False
                If Not CurrentLevel.Equals(objInfo.CurrentLevel) Then Return False
                If Not StartDate.Equals(objInfo.StartDate) Then Return False
                If Not EndForecast.Equals(objInfo.EndForecast) Then Return False
                If Not [Type].Equals(objInfo.Type) Then Return False
                If Not Color.Equals(objInfo.Color) Then Return False

                Return True
            End With
        End Function


    End Class

    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

        Public Sub New()
            myLevelPer = ""
            myLevelState = ""
        End Sub

        ''' <summary>
        ''' Kept as text exactly as supplied, with no parsing or range check, so "75" and "075"
        ''' compare unequal in Equals.
        ''' </summary>
        Private myLevelPer As String
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
        End Property

        Private myLevelState As String
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
        End Property

        'Method
        Public Function Copy() As CConsumableCurrentLevel
            ' A new instance with both strings assigned; the class holds nothing else, so this is
            ' a complete copy.
            Copy = New CConsumableCurrentLevel
            With Copy
                .LevelPer = LevelPer
                .LevelState = LevelState
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                If Not LevelPer.Equals(objInfo.LevelPer) Then Return False
                If Not LevelState.Equals(objInfo.LevelState) Then Return False

                Return True
            End With
        End Function

    End Class

    ''' <summary>
    ''' Same fields and behaviour as CStartDate, but a separate type, so a forecast end date and a
    ''' start date cannot be assigned to each other's property.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

        Public Sub New()
            myYear = ""
            myMonth = ""
            myDay = ""
        End Sub

        'Property
        Private myYear As String
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property


        Private myMonth As String
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        Private myDay As String
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property

        'Method
        Public Function Copy() As CEndForecast
            ' Copies the three parts into a new instance, which is what lets CConsumable.Copy
            ' avoid sharing the date object.
            Copy = New CEndForecast
            With Copy
                .Year = Year
                .Month = Month
                .Day = Day
            End With
        End Function

        ''' <summary>
        ''' Dates are compared as text, part by part: a Month of "3" against a Month of "03" is a
        ''' mismatch even though both name the same month.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                If Not Year.Equals(objInfo.Year) Then Return False
                If Not Month.Equals(objInfo.Month) Then Return False
                If Not Day.Equals(objInfo.Day) Then Return False

                Return True
            End With
        End Function

    End Class

    <Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

        Public Sub New()
            myYear = ""
            myMonth = ""
            myDay = ""
        End Sub

        'Property
        Private myYear As String
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property

        Private myMonth As String
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        Private myDay As String
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property

        'Method
        Public Function Copy() As CStartDate
            Copy = New CStartDate
            With Copy
                .Year = Year
                .Month = Month
                .Day = Day
            End With
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing; Year is checked first, then Month, then Day, and the first
        ''' difference returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                If Not Year.Equals(objInfo.Year) Then Return False
                If Not Month.Equals(objInfo.Month) Then Return False
                If Not Day.Equals(objInfo.Day) Then Return False

                Return True
            End With
        End Function

    End Class

End Namespace
