' Groups a common time value and a summer time setting, with copy, comparison and an update from a
' .NET Date. Copy and Equals each visit ComDateTime first and then SummerTime, through the
' children's own Copy and Equals. Update writes only the date and clock parts of ComDateTime and
' leaves SummerTime as it is.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Date&TimeSettingæƒ…å ±
    ''' </summary>
    Public Class CDateTimeSetting

#Region "Member"
        ''' <summary>
        ''' Both children exist from construction. Update and Equals dereference them without
        ''' checks, so a setter must not leave Nothing here before those calls.
        ''' </summary>
        Private myComDateTime As New CCommonTime
        Private mySummerTime As New CSummerTime
#End Region

#Region "Property"

        ''' <summary>
        ''' ç›®çš„åœ°ã®ç¾åœ¨æ™‚åˆ»
        ''' </summary>
        Public Property ComDateTime() As CCommonTime
            Get
                Return (myComDateTime)
            End Get
            Set(ByVal _Value As CCommonTime)
                myComDateTime = _Value
            End Set
        End Property

        ''' <summary>
        ''' ã‚µãƒžãƒ¼ã‚¿ã‚¤ãƒ æƒ…å ±
        ''' </summary>
        Public Property SummerTime() As CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal _Value As CSummerTime)
                mySummerTime = _Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' ã‚·ãƒªã‚¢ãƒ«åŒ–ï¼ˆè¤‡è£½æ™‚ï¼‰
        ''' </summary>
        Public Function Copy() As CDateTimeSetting
            Dim retDateTimeSetting As New CDateTimeSetting

            With retDateTimeSetting
                .ComDateTime = Me.ComDateTime.Copy()
                .SummerTime = Me.SummerTime.Copy()
            End With

            Return (retDateTimeSetting)
        End Function

        ''' <summary>
        ''' åŒç­‰æ€§ç¢ºä¿
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            ' objInfo must not be Nothing. The first child that differs ends the comparison.
            With objInfo
                If Me.ComDateTime.Equals(.ComDateTime) = False Then
                    Return (False)
                End If
                If Me.SummerTime.Equals(.SummerTime) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' æƒ…å ±ã®æ›´æ–°ï¼ˆæƒ…å ±è¨­å®šæ™‚ï¼‰
        ''' </summary>
        Public Sub Update(ByVal _DateTime As Date)

            ' Each part is written as the plain decimal text of its integer, without padding.
            ' Month 3 gives "3" and minute 7 gives "7", not "03" or "07". Seconds are not copied,
            ' and SummerTime is left untouched.
            Me.ComDateTime.Year = _DateTime.Year.ToString()
            Me.ComDateTime.Month = _DateTime.Month.ToString()
            Me.ComDateTime.Day = _DateTime.Day.ToString()
            Me.ComDateTime.Hour = _DateTime.Hour.ToString()
            Me.ComDateTime.Minute = _DateTime.Minute.ToString()

        End Sub
#End Region

    End Class
End Namespace
