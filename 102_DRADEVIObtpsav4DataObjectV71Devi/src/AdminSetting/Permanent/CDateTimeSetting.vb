' Groups a common date/time value with a summer-time setting, with copy and member-wise comparison
' over both. Update takes a DateTime and writes its parts as text into the date/time object. It
' leaves the summer-time part as it is.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CDateTimeSetting

#Region " Const "

#End Region

#Region " Public Member Variables "
        Private myComDateTime As Common.CCommonTime
        Private mySummerTime As CSummerTime
#End Region

#Region "Public Members Functions"

        Public Sub New()
            Me.myComDateTime = New Common.CCommonTime
            Me.mySummerTime = New CSummerTime
        End Sub

        Public Function Copy() As CDateTimeSetting
            Dim objCopy As New CDateTimeSetting
            objCopy.ComDateTime = Me.ComDateTime.Copy
            objCopy.SummerTime = Me.SummerTime.Copy
            Return objCopy
        End Function

        ''' <summary>
        ''' Each part decides equality through its own Equals. The summer-time part is checked only
        ''' when the date/time parts match.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean

            With objInfo
                If Not Me.ComDateTime.Equals(.ComDateTime) Then Return False
                If Not Me.SummerTime.Equals(.SummerTime) Then Return False
            End With

            Return True
        End Function

        Public Sub Update(ByVal _DateTime As DateTime)
            ' Each part is written with plain Integer.ToString, so there is no zero padding: a 5th
            ' day gives "5", and 9:07 gives Hour "9" and Minute "7". Hour is the 0 to 23 value of
            ' DateTime, and seconds are not written.
            Me.ComDateTime.Year = _DateTime.Year.ToString
            Me.ComDateTime.Month = _DateTime.Month.ToString
            Me.ComDateTime.Day = _DateTime.Day.ToString
            Me.ComDateTime.Hour = _DateTime.Hour.ToString
            Me.ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub
#End Region

#Region "Public Property "
        Public Property ComDateTime() As Common.CCommonTime
            Get
                Return Me.myComDateTime
            End Get
            Set(ByVal value As Common.CCommonTime)
                Me.myComDateTime = value
            End Set
        End Property

        Public Property SummerTime() As CSummerTime
            Get
                Return Me.mySummerTime
            End Get
            Set(ByVal value As CSummerTime)
                Me.mySummerTime = value
            End Set
        End Property

#End Region
    End Class
End Namespace
