Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 夏時間詳細設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSummerTimeDetail

#Region "Constants"

        ''' <summary>
        ''' Expected values for Week and DayOfWeek. The setters do not check that a stored value is
        ''' one of them.
        ''' </summary>
        Public Const Week_First As String = "First"
        Public Const Week_Second As String = "Second"
        Public Const Week_Third As String = "Third"
        Public Const Week_Fourth As String = "Fourth"
        Public Const Week_Last As String = "Last"

        Public Const DayOfWeek_Sun As String = "Sun"
        Public Const DayOfWeek_Mon As String = "Mon"
        Public Const DayOfWeek_Tue As String = "Tue"
        Public Const DayOfWeek_Wed As String = "Wed"
        Public Const DayOfWeek_Thu As String = "Thu"
        Public Const DayOfWeek_Fri As String = "Fri"
        Public Const DayOfWeek_Sat As String = "Sat"

#End Region

#Region "Fields"

        ''' <summary>
        ''' These fields have no initializers. The constructor fills every one, so Copy and Equals
        ''' can rely on non-Nothing values until a property is set to Nothing.
        ''' </summary>
        Private myMonth As String
        Private myDay As String
        Private myWeek As String
        Private myDaysOfWeek As String
        Private myHour As String
        Private myMinute As String

#End Region


#Region "Properties"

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

        ''' <summary>
        ''' Backed by myDaysOfWeek. Any string is accepted.
        ''' </summary>
        Public Property DayOfWeek() As String
            Get
                Return myDaysOfWeek
            End Get
            Set(ByVal Value As String)
                myDaysOfWeek = Value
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

#End Region


        Public Sub New()
            MyBase.New()

            ' Defaults are month "1", day "1", the first Sunday, and hour and minute "0".
            myMonth = "1"
            myDay = "1"
            myWeek = Week_First
            myDaysOfWeek = DayOfWeek_Sun
            myHour = "0"
            myMinute = "0"
        End Sub


        Public Function Copy() As CSummerTimeDetail
            ' Every field is an immutable string, so assigning them yields an independent copy.
            Dim newValue As New CSummerTimeDetail

            With newValue
                .Month = Me.Month
                .Day = Me.Day
                .Week = Me.Week
                .DayOfWeek = Me.DayOfWeek
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With

            Return newValue
        End Function

        ''' <summary>
        ''' All six fields are compared ordinally as text, so Hour "0" and "00" differ. Unlike
        ''' CTimeValue, nothing here normalizes the values. The argument must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal Value As CSummerTimeDetail) As Boolean
            With Value
                If Me.Month.Equals(.Month) = False Then Return False
                If Me.Day.Equals(.Day) = False Then Return False
                If Me.Week.Equals(.Week) = False Then Return False
                If Me.DayOfWeek.Equals(.DayOfWeek) = False Then Return False
                If Me.Hour.Equals(.Hour) = False Then Return False
                If Me.Minute.Equals(.Minute) = False Then Return False
            End With
            Return True
        End Function

#Region "Methods"


#End Region

    End Class


End Namespace
