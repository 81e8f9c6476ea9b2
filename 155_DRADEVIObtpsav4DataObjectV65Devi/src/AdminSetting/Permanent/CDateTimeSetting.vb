' Groups a common date-time value with a summer time setting, and supports copying, comparison and
' an update from a .NET Date. The constructor creates both parts. Copy and Equals delegate to each
' part's own Copy and Equals, and the date-time is compared before the summer time.
Namespace AdminSetting.Permanent
''' <summary>
''' DateTimeSettingŔÇëŠ
''' </summary>
Public Class CDateTimeSetting
    ''' <summary>ComTime</summary>
    Private myComDateTime As Common.CCommonTime
    ''' <summary>SummerTime</summary>
    Private mySummerTime As Parameter.CSummerTime

    ''' <summary>ComTime</summary>
    Public Property ComDateTime() As Common.CCommonTime
        Get
            Return myComDateTime
        End Get
        Set(ByVal Value As Common.CCommonTime)
            myComDateTime = Value
        End Set
    End Property

    ''' <summary>SummerTime</summary>
    Public Property SummerTime() As Parameter.CSummerTime
        Get
            Return mySummerTime
        End Get
        Set(ByVal Value As Parameter.CSummerTime)
            mySummerTime = Value
        End Set
    End Property

    ''' <summary>
    ''' RFC XOá
    ''' </summary>
    Public Sub New()
        myComDateTime = New Common.CCommonTime
        mySummerTime = New Parameter.CSummerTime

    End Sub

    ''' <summary>
    ''' Ě¸R[s[
    ''' </summary>
    Public Function Copy() As CDateTimeSetting
        Dim obj As New CDateTimeSetting
        With obj
            .ComDateTime = Me.ComDateTime.Copy
            .SummerTime = Me.SummerTime.Copy
        End With
        Return obj
    End Function

    ''' <summary>
    ''' ŰŔČ_ĚăĘmF
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
        With objInfo
            ''ComTime
            If ComDateTime.Equals(.ComDateTime) = False Then
                Return False
            End If

            ''SummerTime
            If SummerTime.Equals(.SummerTime) = False Then
                Return False
            End If
        End With

        Return True
    End Function
    ''' <summary>
    ''' Writes each component into the existing ComDateTime as an unpadded decimal string, so a
    ''' month of 3 becomes "3" and a minute of 7 becomes "7". Seconds are not written, and
    ''' SummerTime is left unchanged. ComDateTime must not be Nothing when this runs.
    ''' </summary>
    Public Sub Update(ByVal _DateTime As Date)
        Me.ComDateTime.Year = _DateTime.Year.ToString
        Me.ComDateTime.Month = _DateTime.Month.ToString
        Me.ComDateTime.Day = _DateTime.Day.ToString
        Me.ComDateTime.Hour = _DateTime.Hour.ToString
        Me.ComDateTime.Minute = _DateTime.Minute.ToString
    End Sub
End Class
End Namespace
