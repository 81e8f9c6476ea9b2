' Holds a device's common date-time value together with its summer-time parameters, both created
' in the constructor so neither is Nothing on a new instance. Copy and Equals hand each part to
' that part's own Copy and Equals, and Update writes the calendar fields of a DateTime into the
' common time as text.
Namespace AdminSetting.Permanent
    Public Class CDateTimeSetting
#Region "メンバー"

        Private myComDateTime As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common.CCommonTime
        Private mySummerTime As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CSummerTime

#End Region

#Region "プロパティ"

        Public Property ComDateTime() As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common.CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common.CCommonTime)
                myComDateTime = value
            End Set
        End Property

        Public Property SummerTime() As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CSummerTime)
                mySummerTime = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Creating both parts here lets Copy, Equals and Update dereference them without a check,
        ''' as long as no caller later assigns Nothing through a setter.
        ''' </summary>
        Public Sub New()
            Me.myComDateTime = New DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common.CCommonTime
            Me.mySummerTime = New DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter.CSummerTime
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' The new instance's default parts are thrown away and replaced by whatever each part's
        ''' Copy returns.
        ''' </summary>
        Public Function Copy() As CDateTimeSetting
            Dim ret As New CDateTimeSetting
            With ret
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Overloads adds this typed comparison beside Object.Equals and does not replace it, so a
        ''' caller holding the argument as Object gets reference equality. objInfo must not be
        ''' Nothing, because its parts are read without a check, and the first part that differs
        ''' ends the comparison.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            Dim target As CDateTimeSetting = objInfo
            If Not Me.ComDateTime.Equals(target.ComDateTime) Then Return False
            If Not Me.SummerTime.Equals(target.SummerTime) Then Return False

            Return True
        End Function

        ''' <summary>
        ''' Each field is stored as its unpadded decimal text, so month 3 becomes "3" and minute 7
        ''' becomes "7". Seconds are dropped, and the summer-time part is left as it was.
        ''' </summary>
        Public Sub Update(ByVal _DateTime As DateTime)
            Me.ComDateTime.Year = _DateTime.Year.ToString
            Me.ComDateTime.Month = _DateTime.Month.ToString
            Me.ComDateTime.Day = _DateTime.Day.ToString
            Me.ComDateTime.Hour = _DateTime.Hour.ToString
            Me.ComDateTime.Minute = _DateTime.Minute.ToString

        End Sub
#End Region

    End Class
End Namespace
