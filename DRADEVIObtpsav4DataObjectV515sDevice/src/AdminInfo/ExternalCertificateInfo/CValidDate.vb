' Holds a date and time as six separate text parts, year through second, with no parsing or range
' checks. Copy duplicates all six strings. Equals compares them as text from year to second and
' stops at the first difference. Values are never converted to numbers, so a month of "07" and one
' of "7" count as different, and any text at all can be stored.
Imports System.Xml.Serialization

Namespace AdminInfo.ExternalCertificateInfo

    Public Class CValidDate
        ''' <summary>
        ''' Every part starts as the empty string so Equals can call String.Equals on it without a
        ''' Nothing check; a part set to Nothing makes Equals raise an exception.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myDay As String = ""
        Private myHour As String = ""
        Private myMinute As String = ""
        Private mySecond As String = ""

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

        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal value As String)
                myHour = value
            End Set
        End Property

        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal value As String)
                myMinute = value
            End Set
        End Property

        Public Property Second() As String
            Get
                Return mySecond
            End Get
            Set(ByVal value As String)
                mySecond = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CValidDate
            ' Strings cannot be changed in place, so copying the six references already gives a
            ' copy that is independent of this instance.
            Dim objNewInfo As New CValidDate

            With objNewInfo
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
                .Hour = Me.Hour
                .Minute = Me.Minute
                .Second = Me.Second
            End With

            Return objNewInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CValidDate) As Boolean

            ' The comparison is ordinal and case-sensitive; objInfo must not be Nothing.
            With objInfo
                'Year
                If Me.Year.Equals(.Year) = False Then Return False

                'Month
                If Me.Month.Equals(.Month) = False Then Return False

                'Day
                If Me.Day.Equals(.Day) = False Then Return False

                'Hour
                If Me.Hour.Equals(.Hour) = False Then Return False

                'Minute
                If Me.Minute.Equals(.Minute) = False Then Return False

                'Second
                If Me.Second.Equals(.Second) = False Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
