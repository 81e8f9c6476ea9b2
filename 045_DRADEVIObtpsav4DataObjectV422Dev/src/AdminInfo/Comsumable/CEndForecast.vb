' Holds a forecast end date split into year, month and day strings, with no conversion to a date
' value and no range checks. Copy moves the three strings into a new object, and Equals compares
' them as text in year, month, day order.
Namespace AdminInfo.Comsumable

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

#Region " Declare Variables "

        Private myYear As String
        Private myMonth As String
        Private myDay As String

#End Region

#Region " Utilities "

        ''' <summary>
        ''' Because the parts are text, month "5" and month "05" are different to Equals, and a
        ''' value such as month "13" is stored as given.
        ''' </summary>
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
        ''' All three parts start empty, so a new object holds no date rather than some default one.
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
        Public Function Copy() As CEndForecast

            Dim CEndForecast As CEndForecast = New CEndForecast

            With CEndForecast
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With

            Copy = CEndForecast

        End Function

        '-------------------------------------------------------------------------------
        '   Equals
        '-------------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CEndForecast) As Boolean

            With objInfo
                ' Year is compared first, then month, then day; a Nothing part on this side
                ' throws, and objInfo must not be Nothing.
                If Not Me.Year.Equals(.Year) Then Return False
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
            End With

            Return True

        End Function

#End Region

    End Class

End Namespace
