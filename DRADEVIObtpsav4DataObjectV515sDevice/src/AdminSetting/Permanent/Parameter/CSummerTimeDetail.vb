' Describes one summer-time boundary point as six strings: month, day, week ordinal, weekday, hour
' and minute. Also defines the string constants for the week and weekday choices.
' CSummerTimeSetting holds two of these, a start and an end, and calls Copy and Equals on each.
Imports System

Namespace AdminSetting.Permanent.Parameter

    Public Class CSummerTimeDetail
        ''' <summary>
        ''' These are the Week values, and the default week is Week_First. The setters do not check
        ''' input against these lists, so any string is stored as given.
        ''' </summary>
        Public Const Week_First As String = "First"
        Public Const Week_Second As String = "Second"
        Public Const Week_Third As String = "Third"
        Public Const Week_Fourth As String = "Fourth"
        Public Const Week_Last As String = "Last"
        ''' <summary>
        ''' These are the DayOfWeek values, and the default weekday is DayOfWeek_Sun.
        ''' </summary>
        Public Const DayOfWeek_Sun As String = "Sun"
        Public Const DayOfWeek_Mon As String = "Mon"
        Public Const DayOfWeek_Tue As String = "Tue"
        Public Const DayOfWeek_Wed As String = "Wed"
        Public Const DayOfWeek_Thu As String = "Thu"
        Public Const DayOfWeek_Fri As String = "Fri"
        Public Const DayOfWeek_Sat As String = "Sat"

        ''' <summary>
        ''' The defaults are month "1", day "1", first week, Sunday, hour "0" and minute "0". Every
        ''' value is held as text and never parsed in this class.
        ''' </summary>
        Private myMonth As String = "1"
        Private myDay As String = "1"
        Private myWeek As String = CSummerTimeDetail.Week_First
        Private myDayOfWeek As String = CSummerTimeDetail.DayOfWeek_Sun
        Private myHour As String = "0"
        Private myMinute As String = "0"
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
        Public Property Week() As String
            Get
                Return myWeek
            End Get
            Set(ByVal Value As String)
                myWeek = Value
            End Set
        End Property
        Public Property DayOfWeek() As String
            Get
                Return myDayOfWeek
            End Get
            Set(ByVal Value As String)
                myDayOfWeek = Value
            End Set
        End Property
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal Value As String)
                myHour = Value
            End Set
        End Property
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal Value As String)
                myMinute = Value
            End Set
        End Property

        ''' <summary>
        ''' Builds a field-for-field clone. All six fields are immutable strings, so the result
        ''' shares nothing mutable with this instance.
        ''' </summary>
        Public Function Copy() As CSummerTimeDetail
            Dim Ret As New CSummerTimeDetail
            With Ret
                .Month = Month
                .Day = Day
                .Week = Week
                .DayOfWeek = DayOfWeek
                .Hour = Hour
                .Minute = Minute
            End With
            Return Ret
        End Function
        ''' <summary>
        ''' Compares all six fields with ordinal String.Equals and stops at the first mismatch.
        ''' Numbers are matched as text, so Hour "07" against Hour "7" returns False even though
        ''' both parse to 7. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSummerTimeDetail) As Boolean
            With objInfo
                If Not Month.Equals(.Month) Then
                Return False
                End If
                If Not Day.Equals(.Day) Then
                    Return False
                End If
                If Not Week.Equals(.Week) Then
                    Return False
                End If
                If Not DayOfWeek.Equals(.DayOfWeek) Then
                    Return False
                End If
                If Not Hour.Equals(.Hour) Then
                    Return False
                End If
                If Not Minute.Equals(.Minute) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
