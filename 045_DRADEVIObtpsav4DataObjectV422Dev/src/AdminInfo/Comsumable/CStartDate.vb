' Holds a start date as separate year, month and day strings. It mirrors CEndForecast field for
' field but is its own type, so one cannot be assigned to or compared with the other through these
' members. Copy and Equals handle the three parts as plain text.
Namespace AdminInfo.Comsumable

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

#Region " Declare Variables "

        ''' <summary>
        ''' Values are kept exactly as written: day "7" and day "07" are different to Equals, and
        ''' nothing checks the day against the month or year.
        ''' </summary>
        Private myYear As String
        Private myMonth As String
        Private myDay As String

#End Region

#Region " Utilities "

        Public Property Year() As String
            Get
                Return Me.myYear
            End Get
            Set(ByVal Value As String)
                Me.myYear = Value
            End Set
        End Property

        Public Property Month() As String
            Get
                Return Me.myMonth
            End Get
            Set(ByVal Value As String)
                Me.myMonth = Value
            End Set
        End Property

        Public Property Day() As String
            Get
                Return Me.myDay
            End Get
            Set(ByVal Value As String)
                Me.myDay = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty parts keep Copy and Equals from meeting Nothing on a fresh object.
        ''' </summary>
        Public Sub New()

            myYear = ""
            myMonth = ""
            myDay = ""

        End Sub

#End Region

#Region " Methods "

        '-------------------------------------------------------------------------------
        '   Copy
        '-------------------------------------------------------------------------------
        Public Function Copy() As CStartDate

            ' The local shares the class name, so within Copy that name refers to the new
            ' instance.
            Dim CStartDate As CStartDate = New CStartDate

            With CStartDate
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With

            Copy = CStartDate

        End Function

        '-------------------------------------------------------------------------------
        '   Equals
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CStartDate) As Boolean

            With objInfo
                ' These are ordinal, case-sensitive comparisons, and the first part that differs
                ' returns False.
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With

            Return True

        End Function

#End Region

    End Class

End Namespace
