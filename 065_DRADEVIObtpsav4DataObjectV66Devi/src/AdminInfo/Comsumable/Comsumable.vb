' Describes one consumable as a name, type and color, plus three nested objects: its current level
' and two year/month/day dates. CConsumable creates one instance of each nested class when it is
' constructed. Its Copy asks each nested object for its own Copy, so the copy shares none of them,
' and its Equals calls each nested Equals in turn. Every value, levels and date parts included, is
' a string, so all comparisons are textual. All four classes use the same XML namespace for
' XmlSerializer.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable
        Private myName As String = ""
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property


        ''' <summary>
        ''' This object is created together with its owner, so CurrentLevel is non-Nothing by
        ''' default. Copy and Equals call into it without a Nothing check, so assigning Nothing here
        ''' makes both of them throw.
        ''' </summary>
        Private myCurrentLevel As New CConsumableCurrentLevel
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal value As CConsumableCurrentLevel)
                myCurrentLevel = value
            End Set
        End Property

        ''' <summary>
        ''' The same rule as CurrentLevel applies here. StartDate and EndForecast are separate
        ''' classes even though both hold a year, month and day.
        ''' </summary>
        Private myStartDate As New CStartDate
        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal value As CStartDate)
                myStartDate = value
            End Set
        End Property

        Private myEndForecast As New CEndForecast
        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal value As CEndForecast)
                myEndForecast = value
            End Set
        End Property

        Private myType As String = ""
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Private myColor As String = ""
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal value As String)
                myColor = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Nested objects are duplicated through their own Copy methods rather than shared.
        ''' Changing the copy's CurrentLevel.LevelPer therefore leaves this object unchanged.
        ''' </summary>
        Public Function Copy() As CConsumable
            Dim objData As New CConsumable

            With objData
                .Name = Me.Name
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color
            End With

            Return objData
        End Function

        ''' <summary>
        ''' Each nested comparison resolves to the typed Equals overload of the nested class,
        ''' because the argument's static type matches it exactly. This makes the comparison by
        ''' value rather than by reference. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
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

    End Class
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel
        ''' <summary>
        ''' The level text is kept as received; nothing checks that it is numeric or within a
        ''' percentage range.
        ''' </summary>
        Private myLevelPer As String = ""
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal value As String)
                myLevelPer = value
            End Set
        End Property


        Private myLevelState As String = ""
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal value As String)
                myLevelState = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Both strings are copied into a fresh instance, so the owner's Copy gets a level object
        ''' of its own.
        ''' </summary>
        Public Function Copy() As CConsumableCurrentLevel
            Dim objData As New CConsumableCurrentLevel

            With objData
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With

            Return objData
        End Function

        ''' <summary>
        ''' Compares LevelPer before LevelState and stops at the first mismatch. The text is
        ''' compared exactly, so 50 and 50.0 are unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                If LevelPer.Equals(.LevelPer) = False Then Return False
                If LevelState.Equals(.LevelState) = False Then Return False
            End With
            Return True

        End Function
    End Class
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast
        ''' <summary>
        ''' Year, Month and Day are separate strings and are never checked together as a date, so an
        ''' impossible day is stored as it is.
        ''' </summary>
        Private myYear As String = ""
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property


        Private myMonth As String = ""
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property


        Private myDay As String = ""
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property


        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copies the three parts into a new instance, so the owner's copy does not share this
        ''' forecast.
        ''' </summary>
        Public Function Copy() As CEndForecast
            Dim objData As New CEndForecast

            With objData
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With

            Return objData
        End Function

        ''' <summary>
        ''' Compares part by part with ordinal text comparison, so Month 1 and Month 01 are unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                If Year.Equals(.Year) = False Then Return False
                If Month.Equals(.Month) = False Then Return False
                If Day.Equals(.Day) = False Then Return False
            End With
            Return True

        End Function
    End Class
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate
        ''' <summary>
        ''' The layout matches CEndForecast, but this is a distinct type, so a CStartDate cannot be
        ''' passed to CEndForecast.Equals.
        ''' </summary>
        Private myYear As String = ""
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property


        Private myMonth As String = ""
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property


        Private myDay As String = ""
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property


        Public Sub New()

        End Sub

        Public Function Copy() As CStartDate
            Dim objData As New CStartDate

            With objData
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day

            End With

            Return objData
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since the With block reads its members before any
        ''' comparison.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                If Year.Equals(.Year) = False Then Return False
                If Month.Equals(.Month) = False Then Return False
                If Day.Equals(.Day) = False Then Return False
            End With
            Return True

        End Function
    End Class


End Namespace
