' Groups a date-and-time value and a summer time setting. Both are created in the constructor.
' Copy fills a new instance from each part's Copy, and Equals compares them in order, stopping at
' the first mismatch. Update writes a DateTime into the date-and-time part field by field as
' strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent
    Public Class CDateTimeSetting

#Region "Variable Declaration"
        ' Date and Time
        Private myComDateTime As Device.Common.CCommonTime
        Private mySummerTime As CSummerTime
#End Region

#Region "Property"
        Public Property ComDateTime() As Device.Common.CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal Value As Device.Common.CCommonTime)
                myComDateTime = Value
            End Set
        End Property

        Public Property SummerTime() As CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal Value As CSummerTime)
                mySummerTime = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            ' Both parts exist from construction, so Copy, Equals and Update call them without a
            ' Nothing check, unless a setter later stores Nothing.
            myComDateTime = New Device.Common.CCommonTime
            mySummerTime = New CSummerTime
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTimeSetting
            Dim obj As New CDateTimeSetting
            With obj
                ' Each part's Copy result replaces the part that the new instance's constructor
                ' created.
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Check identity
        ''' </summary>
        ''' <param name="objInfo">I/F information</param>
        ''' <returns>False means not same</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            ' objInfo must not be Nothing. ComDateTime is checked before SummerTime, and a
            ' mismatch there skips the second check.
            With objInfo
                If Me.ComDateTime.Equals(.ComDateTime) = False Then
                    Return False
                End If
                If Me.SummerTime.Equals(.SummerTime) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Synchronize with the current date and time
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Update(ByVal _DateTime As DateTime)
            ' Fields get plain Integer text with no padding, so month 3 becomes "3" and minute 7
            ' becomes "7". Seconds and SummerTime are left as they are, and ComDateTime must be
            ' set.
            ComDateTime.Year = _DateTime.Year.ToString
            ComDateTime.Month = _DateTime.Month.ToString
            ComDateTime.Day = _DateTime.Day.ToString
            ComDateTime.Hour = _DateTime.Hour.ToString
            ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub
#End Region

    End Class
End Namespace
