' Holds a date and time as six unparsed strings plus a time-zone object, so a Month of "13" or ""
' is kept as given. Copy returns a separate object with its own time-zone copy, and Equals
' compares each string and then the time zone.
Namespace Common
    Public Class CCommonTime
        ''' <summary>
        ''' Each string part starts as "" so a new instance can be compared at once; if a part of
        ''' this object is later set to Nothing, Equals throws NullReferenceException on reaching
        ''' it.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myDay As String = ""
        Private myHour As String = ""
        Private myMinute As String = ""
        Private mySecond As String = ""
        ''' <summary>
        ''' Created up front because Copy and Equals call into it; if it is set to Nothing, Copy
        ''' throws NullReferenceException, and so does Equals once all strings match.
        ''' </summary>
        Private myTimeZone2 As New CCommonTimeAccessValue

        Public Property Year As String
            Get
                Return myYear
            End Get
            Set(value As String)
                myYear = value
            End Set
        End Property

        Public Property Month As String
            Get
                Return myMonth
            End Get
            Set(value As String)
                myMonth = value
            End Set
        End Property

        Public Property Day As String
            Get
                Return myDay
            End Get
            Set(value As String)
                myDay = value
            End Set
        End Property

        Public Property Hour As String
            Get
                Return myHour
            End Get
            Set(value As String)
                myHour = value
            End Set
        End Property

        Public Property Minute As String
            Get
                Return myMinute
            End Get
            Set(value As String)
                myMinute = value
            End Set
        End Property

        Public Property Second As String
            Get
                Return mySecond
            End Get
            Set(value As String)
                mySecond = value
            End Set
        End Property

        Public Property TimeZone2() As CCommonTimeAccessValue
            Get
                Return myTimeZone2
            End Get
            Set(value As CCommonTimeAccessValue)
                myTimeZone2 = value
            End Set
        End Property

        Public Function Copy() As CCommonTime
            Dim retTime As New CCommonTime
            With retTime
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
                .Hour = Me.Hour
                .Minute = Me.Minute
                .Second = Me.Second
                ' Copying instead of assigning the reference keeps later edits to one object's
                ' time zone from showing in the other.
                .TimeZone2 = Me.TimeZone2.Copy()
            End With
            Return retTime
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonTime) As Boolean
            ' objTime must not be Nothing. String.Equals is ordinal and case-sensitive, so Month
            ' "1" and "01" differ; the first mismatch returns False.
            Dim objTime As CCommonTime = objInfo
            If Not Me.Year.Equals(objTime.Year) Then
                Return False
            ElseIf Not Me.Month.Equals(objTime.Month) Then
                Return False
            ElseIf Not Me.Day.Equals(objTime.Day) Then
                Return False
            ElseIf Not Me.Hour.Equals(objTime.Hour) Then
                Return False
            ElseIf Not Me.Minute.Equals(objTime.Minute) Then
                Return False
            ElseIf Not Me.Second.Equals(objTime.Second) Then
                Return False
            ElseIf Not Me.TimeZone2.Equals(objTime.TimeZone2) Then
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
