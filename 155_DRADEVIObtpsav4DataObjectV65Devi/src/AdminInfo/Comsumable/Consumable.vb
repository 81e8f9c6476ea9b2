' Models a CConsumable as a name, type and colour string plus three nested objects: a current
' level and two year-month-day records, one for a start date and one for an end forecast.
' CConsumable creates one instance of each nested class at construction. Its Copy and Equals hand
' off to the nested classes' Copy and Equals, so a copy shares no nested object with its source.
' Every value, including the level and the date parts, is a string stored as given, with no
' parsing or range check. All four classes carry the same XML namespace, so XmlSerializer writes
' them as one group.
Option Explicit On
Option Strict On

Imports System

Namespace AdminInfo.Comsumable
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable
        Private myName As String = ""
        ''' <summary>
        ''' The nested objects are created eagerly so that Copy and Equals can call into them on a
        ''' fresh instance. Those calls expect the nested objects to stay non-Nothing.
        ''' </summary>
        Private myCurrentLevel As CConsumableCurrentLevel = New CConsumableCurrentLevel()
        Private myStartDate As CStartDate = New CStartDate()
        Private myEndForecast As CEndForecast = New CEndForecast()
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

        ''' <summary>
        ''' The getter hands out the live nested object, so changing its fields also changes this
        ''' CConsumable. Use Copy to get an independent snapshot.
        ''' </summary>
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

        ''' <summary>
        ''' Strings are assigned directly, while each nested object gets its own Copy, so the result
        ''' can be changed without touching the source.
        ''' </summary>
        Public Function Copy() As CConsumable
            Dim objInfo As CConsumable = New CConsumable()

            With objInfo
                .Name = Me.Name
                .CurrentLevel = Me.CurrentLevel.Copy()
                .StartDate = Me.StartDate.Copy()
                .EndForecast = Me.EndForecast.Copy()
                .Type = Me.Type
                .Color = Me.Color
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' The checks run in declaration order and return at the first mismatch. The nested checks
        ''' use the nested classes' typed Equals, so equality is by field value rather than by
        ''' reference. The argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            With objInfo
                If Me.Name.Equals(.Name) = False Then
                    Return False
                End If
                ' Both sides are typed CConsumableCurrentLevel, so this call resolves to that
                ' class's Overloads Equals, not to Object.Equals.
                If Me.CurrentLevel.Equals(.CurrentLevel) = False Then
                    Return False
                End If
                If Me.StartDate.Equals(.StartDate) = False Then
                    Return False
                End If
                If Me.EndForecast.Equals(.EndForecast) = False Then
                    Return False
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.Color.Equals(.Color) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel
        ''' <summary>
        ''' LevelPer and LevelState are kept as separate strings, and nothing checks one against the
        ''' other.
        ''' </summary>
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

        ''' <summary>
        ''' Both strings go into a new instance, so the copy and the source share no changeable
        ''' state.
        ''' </summary>
        Public Function Copy() As CConsumableCurrentLevel
            Dim objInfo As CConsumableCurrentLevel = New CConsumableCurrentLevel()

            With objInfo
                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Both strings must match exactly. For example, "50" and "050" are unequal, because the
        ''' values are compared as text, not as numbers.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                If Me.LevelPer.Equals(.LevelPer) = False Then
                    Return False
                End If
                If Me.LevelState.Equals(.LevelState) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast
        ''' <summary>
        ''' The date parts are separate strings, so no combined date is built or validated. A Month
        ''' of "2" and a Month of "02" are different values to Equals.
        ''' </summary>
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

        Public Function Copy() As CEndForecast
            Dim objInfo As CEndForecast = New CEndForecast()

            With objInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Compares year, then month, then day, and stops at the first difference. The argument
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                If Me.Year.Equals(.Year) = False Then
                    Return False
                End If
                If Me.Month.Equals(.Month) = False Then
                    Return False
                End If
                If Me.Day.Equals(.Day) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
    ''' <summary>
    ''' CStartDate has the same shape and rules as CEndForecast but is a separate type, so neither
    ''' class's typed Equals accepts an instance of the other.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Comsumable")> _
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

        Public Function Copy() As CStartDate
            Dim objInfo As CStartDate = New CStartDate()

            With objInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' All three parts must match as text, so a part that is empty on only one side makes the
        ''' dates unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                If Me.Year.Equals(.Year) = False Then
                    Return False
                End If
                If Me.Month.Equals(.Month) = False Then
                    Return False
                End If
                If Me.Day.Equals(.Day) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
