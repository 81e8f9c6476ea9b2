' Describes one consumable as XML-serializable data: name, type and colour strings plus three
' nested objects for current level, start date and forecast end date, all holding strings. Each
' class has a Copy that builds a fresh instance field by field and a typed Equals that compares
' field by field, stopping at the first difference. CConsumable.Copy and Equals call the nested
' classes' own Copy and Equals, so the whole tree is duplicated and compared in depth. Every field
' starts as an empty string or a new nested object, so neither method meets Nothing unless a
' caller assigns it.
Imports System.Xml.Serialization

Namespace Comsumable

    ''' <summary>
    ''' The XmlType namespace puts this type's serialized XML in its own namespace, so XML written
    ''' earlier only reads back while this string stays the same.
    ''' </summary>
    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable
        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the object when it
        ''' reads XML.
        ''' </summary>
        Public Sub New()
        End Sub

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
        ''' The nested objects are created eagerly because Copy and Equals call into them without
        ''' checking. Assigning Nothing through a setter makes both methods throw.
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

        ''' <summary>
        ''' This is a deep copy. Strings are immutable and can be shared, but the three nested
        ''' objects are replaced by copies of their own, so changing a date on the copy leaves this
        ''' instance unchanged.
        ''' </summary>
        Public Function Copy() As CConsumable
            Dim wObj As New CConsumable
            With wObj
                .Name = Name
                .CurrentLevel = CurrentLevel.Copy
                .StartDate = StartDate.Copy
                .EndForecast = EndForecast.Copy
                .Type = Type
                .Color = Color
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' Fields are compared in declaration order, returning False at the first mismatch. String
        ''' checks are ordinal and case-sensitive, so a Color of "Black" against "black" gives
        ''' False. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConsumable) As Boolean
            With objInfo
                If Not Name.Equals(.Name) Then
                    Return False
                End If
                If Not CurrentLevel.Equals(.CurrentLevel) Then
                    Return False
                End If
                If Not StartDate.Equals(.StartDate) Then
                    Return False
                End If
                If Not EndForecast.Equals(.EndForecast) Then
                    Return False
                End If
                If Not Type.Equals(.Type) Then
                    Return False
                End If
                If Not Color.Equals(.Color) Then
                    Return False
                End If
            End With

            Return True
        End Function


    End Class

    ''' <summary>
    ''' The level is kept as two strings that are never parsed, so a LevelPer of "50" and one of
    ''' "050" compare as unequal.
    ''' </summary>
    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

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

        Public Function Copy() As CConsumableCurrentLevel
            Dim wObj As New CConsumableCurrentLevel
            With wObj
                .LevelPer = LevelPer
                .LevelState = LevelState
            End With
            Return wObj
        End Function

        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                If Not LevelPer.Equals(.LevelPer) Then
                    Return False
                End If
                If Not LevelState.Equals(.LevelState) Then
                    Return False
                End If
            End With

            Return True
        End Function


    End Class


    ''' <summary>
    ''' The date is kept as three separate strings rather than a DateTime. No range or calendar
    ''' check is made, so any text round-trips through Copy and serialization.
    ''' </summary>
    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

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

        ''' <summary>
        ''' A field-by-field copy is enough here, because all three members are immutable strings.
        ''' </summary>
        Public Function Copy() As CEndForecast
            Dim wObj As New CEndForecast
            With wObj
                .Year = Year
                .Month = Month
                .Day = Day
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' Equal only when all three parts match as exact text; for example, a Month of "3" and one
        ''' of "03" differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                If Not Year.Equals(.Year) Then
                    Return False
                End If
                If Not Month.Equals(.Month) Then
                    Return False
                End If
                If Not Day.Equals(.Day) Then
                    Return False
                End If
            End With

            Return True
        End Function


    End Class

    ''' <summary>
    ''' Same layout as CEndForecast but a separate type, so an instance of one cannot be assigned
    ''' where the other is expected.
    ''' </summary>
    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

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


        Public Function Copy() As CStartDate
            Dim wObj As New CStartDate
            With wObj
                .Year = Year
                .Month = Month
                .Day = Day
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' Ordinal comparison of Year, Month and Day in that order. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                If Not Year.Equals(.Year) Then
                    Return False
                End If
                If Not Month.Equals(.Month) Then
                    Return False
                End If
                If Not Day.Equals(.Day) Then
                    Return False
                End If
            End With

            Return True
        End Function


    End Class
End Namespace
