' Describes one consumable for XML serialization: its name, type and color as strings, plus three
' nested objects for the current level, a start date and an end forecast. CConsumable creates one
' of each nested object up front, its Copy asks each nested object for its own Copy so the result
' shares no nested instance with the source, and its Equals hands each nested pair to that class's
' Equals. CStartDate and CEndForecast have the same year, month and day string fields but are
' separate types, so neither can be compared with or assigned to the other. No value in the file
' is parsed or range-checked.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable

    '---------------------------------------------------------------
    'クラス名:	CConsumable
    '---------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable
        ''' <summary>
        ''' Every field starts non-Nothing (strings empty, nested objects new), which Copy and
        ''' Equals rely on; assigning Nothing through a property makes those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myName As String = ""
        Private myCurrentLevel As New CConsumableCurrentLevel
        Private myStartDate As New CStartDate
        Private myEndForecast As New CEndForecast
        Private myType As String = ""
        Private myColor As String = ""

        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal value As CConsumableCurrentLevel)
                myCurrentLevel = value
            End Set
        End Property

        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal value As CStartDate)
                myStartDate = value
            End Set
        End Property

        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal value As CEndForecast)
                myEndForecast = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal value As String)
                myColor = value
            End Set
        End Property

        '----------------------------------------------------------------------
        Public Function Copy() As CConsumable
            ' Nested objects are copied with their own Copy, not assigned, so changing
            ' rtn.CurrentLevel.LevelPer later leaves this instance untouched; the strings can be
            ' assigned directly because they are immutable.
            Dim rtn As New CConsumable

            With rtn
                .Name = Name
                .CurrentLevel = CurrentLevel.Copy
                .StartDate = StartDate.Copy
                .EndForecast = EndForecast.Copy()
                .Type = Type
                .Color = Color
            End With

            Return rtn

        End Function

        Public Function Equals(ByVal objInfo As CConsumable) As Boolean
            ' objInfo must not be Nothing. Strings compare ordinally; nested members compare with
            ' their typed Equals, so two consumables holding separate but equal CurrentLevel
            ' objects still count as equal.
            With objInfo
                'Name
                If Name.Equals(.Name) = False Then
                    Return False
                End If
                'CurrentLevel
                If CurrentLevel.Equals(.CurrentLevel) = False Then
                    Return False
                End If
                'StartDate
                If StartDate.Equals(.StartDate) = False Then
                    Return False
                End If
                'EndForecast
                If EndForecast.Equals(.EndForecast) = False Then
                    Return False
                End If
                'Type
                If Type.Equals(.Type) = False Then
                    Return False
                End If
                'Color
                If Color.Equals(.Color) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    '---------------------------------------------------------------
    'クラス名:	CConsumableCurrentLevel
    '---------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel
        ''' <summary>
        ''' Percentage and state are both text and LevelPer is never converted to a number, so "50"
        ''' and "050" are unequal.
        ''' </summary>
        Private myLevelPer As String = ""
        Private myLevelState As String = ""


        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal value As String)
                myLevelPer = value
            End Set
        End Property

        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal value As String)
                myLevelState = value
            End Set
        End Property

        '----------------------------------------------------------------------
        Public Function Copy() As CConsumableCurrentLevel
            ' Gives a new instance with the same two strings; CConsumable.Copy uses it for its
            ' CurrentLevel.
            Dim rtn As New CConsumableCurrentLevel

            With rtn
                .LevelPer = LevelPer
                .LevelState = LevelState
            End With

            Return rtn

        End Function

        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            ' Called from CConsumable.Equals with the other consumable's CurrentLevel, which must
            ' be non-Nothing; LevelPer is checked first and a mismatch there ends the comparison.
            With objInfo
                'LevelPer
                If LevelPer.Equals(.LevelPer) = False Then
                    Return False
                End If
                'LevelState
                If LevelState.Equals(.LevelState) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    '---------------------------------------------------------------
    'クラス名:	CEndForecast
    '---------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

        ''' <summary>
        ''' The setters accept any text, so the ranges noted beside these fields are not enforced
        ''' and nothing checks that the day fits the month.
        ''' </summary>
        Private myYear As String = ""           '０×７ＤＣ（２０１４）
        Private myMonth As String = ""          '１〜１２　
        Private myDay As String = ""            '１〜３１（月により異なります）

        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property

        '----------------------------------------------------------------------
        Public Function Copy() As CEndForecast
            ' Gives a new instance with the same three strings; CConsumable.Copy uses it so the
            ' copied consumable gets its own forecast.
            Dim rtn As New CEndForecast

            With rtn
                .Year = Year
                .Month = Month
                .Day = Day
            End With

            Return rtn

        End Function

        Public Function Equals(ByVal objInfo As CEndForecast) As Boolean
            ' Compared as text, so "5" and "05" are different months even though they name the
            ' same one; objInfo must not be Nothing.
            With objInfo
                'Year
                If Year.Equals(.Year) = False Then
                    Return False
                End If
                'Month
                If Month.Equals(.Month) = False Then
                    Return False
                End If
                'Day
                If Day.Equals(.Day) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    '---------------------------------------------------------------
    'クラス名:	CStartDate
    '---------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV55.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

        ''' <summary>
        ''' Same layout as CEndForecast but a distinct type, so code meant for both dates has to be
        ''' written for each class.
        ''' </summary>
        Private myYear As String = ""           '０×７ＤＣ（２０１４）
        Private myMonth As String = ""          '１〜１２　
        Private myDay As String = ""            '１〜３１（月により異なります）

        '----------------------------------------------------------------------
        'プロパティ設定
        '----------------------------------------------------------------------
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property

        '----------------------------------------------------------------------
        Public Function Copy() As CStartDate
            ' Used by CConsumable.Copy, so the copied consumable gets its own CStartDate.
            Dim rtn As New CStartDate

            With rtn
                .Year = Year
                .Month = Month
                .Day = Day
            End With

            Return rtn

        End Function

        Public Function Equals(ByVal objInfo As CStartDate) As Boolean
            ' objInfo must not be Nothing; the first of Year, Month and Day that differs returns
            ' False and later fields are not read.
            With objInfo
                'Year
                If Year.Equals(.Year) = False Then
                    Return False
                End If
                'Month
                If Month.Equals(.Month) = False Then
                    Return False
                End If
                'Day
                If Day.Equals(.Day) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
