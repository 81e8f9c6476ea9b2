' Holds the device date and time as a CCommonTime plus summer-time settings. Copy and Equals
' delegate to both parts. Update writes the parts of a Date into ComDateTime as strings.
Namespace AdminSetting.Permanent
Public Class CDateTimeSetting
#Region "Properties"
    Private myComDateTime As New Device.Common.CCommonTime
    Public Property ComDateTime() As Device.Common.CCommonTime
        Get
            Return myComDateTime
        End Get
        Set(ByVal Value As Device.Common.CCommonTime)
            myComDateTime = Value
        End Set
    End Property
    Private mySummerTime As New Parameter.CSummerTime
    Public Property SummerTime() As Parameter.CSummerTime
        Get
            Return mySummerTime
        End Get
        Set(ByVal Value As Parameter.CSummerTime)
            mySummerTime = Value
        End Set
    End Property

#End Region

#Region "Constructor"
    Public Sub New()
    End Sub
#End Region

#Region "Copy"
    Public Overloads Function Copy() As CDateTimeSetting
        Dim objInfo As New CDateTimeSetting()

        With objInfo
            .ComDateTime = ComDateTime.Copy()
            .SummerTime = SummerTime.Copy()
        End With

        Return objInfo
    End Function
#End Region

#Region "Equal"
    Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
        With objInfo
            If Not ComDateTime.Equals(.ComDateTime) Then Return False
            ' Both parts must be set on this object and objInfo must not be Nothing.
            If Not SummerTime.Equals(.SummerTime) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "Update"
    ''' <summary>
    ''' Only year, month, day, hour and minute are written, each with Integer.ToString and no
    ''' padding: month 3 becomes "3" and minute 7 becomes "7". Seconds and SummerTime are left as
    ''' they were.
    ''' </summary>
    Public Sub Update(ByVal _DateTime As Date)
        ComDateTime.Year = _DateTime.Year.ToString
        ComDateTime.Month = _DateTime.Month.ToString
        ComDateTime.Day = _DateTime.Day.ToString
        ComDateTime.Hour = _DateTime.Hour.ToString
        ComDateTime.Minute = _DateTime.Minute.ToString
    End Sub
#End Region

End Class

End Namespace
