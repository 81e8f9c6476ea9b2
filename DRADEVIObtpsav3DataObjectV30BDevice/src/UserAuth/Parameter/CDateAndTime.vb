' Holds a date and time as separate text fields (year, month, day, hour, minute) plus a time-zone
' offset object, all empty by default, for XML serialization. Nothing here parses or checks the
' texts, so any value a caller stores is kept as is. Copy and the typed Equals both go one level
' down into CDateAndTimeZone through its own Copy and Equals. As a result, the time zone is
' duplicated and compared by content rather than by reference.
Option Strict Off
Option Explicit On

Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CDateAndTime

        Private myYear As String
        Public Property Year() As String
            Get
                Return Me.myYear
            End Get
            Set(ByVal Value As String)
                Me.myYear = Value
            End Set
        End Property

        Private myMonth As String
        Public Property Month() As String
            Get
                Return Me.myMonth
            End Get
            Set(ByVal Value As String)
                Me.myMonth = Value
            End Set
        End Property

        Private myDay As String
        Public Property Day() As String
            Get
                Return Me.myDay
            End Get
            Set(ByVal Value As String)
                Me.myDay = Value
            End Set
        End Property

        Private myHour As String
        Public Property Hour() As String
            Get
                Return Me.myHour
            End Get
            Set(ByVal Value As String)
                Me.myHour = Value
            End Set
        End Property

        Private myMinute As String
        Public Property Minute() As String
            Get
                Return Me.myMinute
            End Get
            Set(ByVal Value As String)
                Me.myMinute = Value
            End Set
        End Property

        Private myTimeZone As CDateAndTimeZone
        Public Property TimeZone() As CDateAndTimeZone
            Get
                Return Me.myTimeZone
            End Get
            Set(ByVal Value As CDateAndTimeZone)
                Me.myTimeZone = Value
            End Set
        End Property

        Public Sub New()
            Me.myYear = ""
            Me.myMonth = ""
            Me.myDay = ""
            Me.myHour = ""
            Me.myMinute = ""
            ' A fresh zone object is created so that Copy and Equals, which call into TimeZone,
            ' have an instance to work on. Assigning Nothing through the property would make them
            ' throw.
            Me.myTimeZone = New CDateAndTimeZone
        End Sub

        Public Function Copy() As CDateAndTime
            ' Assigning to the function name sets the return value, which is returned when the
            ' function ends after the With block.
            Copy = New CDateAndTime
            With Copy
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
                .Hour = Me.Hour
                .Minute = Me.Minute
                ' Copying the zone through its own Copy keeps the two instances from sharing one
                ' zone object, so editing one offset leaves the other alone.
                .TimeZone = Me.TimeZone.Copy
            End With
        End Function

        Public Overloads Function Equals(ByVal objInfo As CDateAndTime) As Boolean
            With objInfo
                ' The function name holds the result, so each Exit Function below returns False.
                ' Only passing every check, including the zone's own comparison, reaches Return
                ' True.
                Equals = False
                If Me.Year.Equals(.Year) = False Then Exit Function
                If Me.Month.Equals(.Month) = False Then Exit Function
                If Me.Day.Equals(.Day) = False Then Exit Function
                If Me.Hour.Equals(.Hour) = False Then Exit Function
                If Me.Minute.Equals(.Minute) = False Then Exit Function
                If Me.TimeZone.Equals(.TimeZone) = False Then Exit Function
            End With
            Return True
        End Function

    End Class
End Namespace
