' Holds a date-time setting as a common time object plus a summer-time object. Copy and Equals
' work member by member, and Update writes the parts of a Date into the time object.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CDateTimeSetting

#Region "Properties"
        Public Property ComDateTime() As CCommonTime
        Public Property SummerTime() As CSummerTime
#End Region

#Region "Constructor"
        Public Sub New()
            ComDateTime = New CCommonTime
            SummerTime = New CSummerTime
        End Sub
#End Region

#Region "Operations"
        ''' <summary>
        ''' Copy this instance of Object.
        ''' </summary>
        Public Function Copy() As CDateTimeSetting
            Dim cln As New CDateTimeSetting
            With cln
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Verify a given Object to this instance of Object.
        ''' </summary>
        ''' <param name="objInfo">A given Object to be verified.</param>
        Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            ' objInfo must not be Nothing, and the time object is compared before the summer-time
            ' object.
            With objInfo
                If Me.ComDateTime.Equals(.ComDateTime) = False Then Return False
                If Me.SummerTime.Equals(.SummerTime) = False Then Return False
            End With
            Return True
        End Function
#End Region

        ''' <summary>
        ''' Writes each part with Integer.ToString, so there is no zero padding: month 3 becomes
        ''' "3", minute 7 becomes "7", and the year is its full number. Seconds are not stored, and
        ''' SummerTime is left unchanged.
        ''' </summary>
        Public Sub Update(ByVal _DateTime As Date)
            ComDateTime.Year = _DateTime.Year.ToString
            ComDateTime.Month = _DateTime.Month.ToString
            ComDateTime.Day = _DateTime.Day.ToString
            ComDateTime.Hour = _DateTime.Hour.ToString
            ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub
    End Class
End Namespace
