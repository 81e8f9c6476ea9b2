' Keeps the control-panel date and time as a common-time object alongside summer-time parameters.
' The constructor creates both objects, so neither starts as Nothing. Copy and Equals delegate to
' each child's own Copy and Equals, and Equals stops at the first child that differs. Update
' overwrites the date and time fields from a DateTime and leaves SummerTime untouched.
Namespace AdminSetting.Permanent
''' 時刻設定情報

''' 日付と時刻の設定 (コントロールパネル)を管理する。
Public Class CDateTimeSetting

#Region "Property(Native)"
    Private myComDateTime As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CCommonTime
    Public Property ComDateTime() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CCommonTime
        Get
            Return myComDateTime
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CCommonTime)
            myComDateTime = value
        End Set
    End Property

    Private mySummerTime As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSummerTime
    Public Property SummerTime() As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSummerTime
        Get
            Return mySummerTime
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSummerTime)
            mySummerTime = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' コンストラクタ.

    Public Sub New()
        ComDateTime = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CCommonTime
        SummerTime = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CSummerTime
    End Sub
    ''' オブジェクト複製

    Public Function Copy() As CDateTimeSetting

        ' Both children made by this constructor call are replaced right away by copies of this
        ' instance's children.
        Dim objNew As CDateTimeSetting = New CDateTimeSetting
        With objNew
            .ComDateTime = ComDateTime.Copy
            .SummerTime = SummerTime.Copy
        End With
        Return objNew

    End Function
    ''' 等価比較

    Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean

        ' Needs a non-Nothing argument. The time is compared before summer time, and a mismatch in
        ' either returns False.
        With objInfo
            'デバイス設定
            If Not ComDateTime.Equals(.ComDateTime) Then
                Return False
            End If
            'サマータイム
            If Not SummerTime.Equals(.SummerTime) Then
                Return False
            End If
        End With
        Return True

    End Function
    ''' 指定日付でアップデート

    Public Sub Update(ByVal _DateTime As DateTime)
        ' Each component is written with Integer.ToString without zero padding, so month 3 becomes
        ' "3" and minute 7 becomes "7". Seconds and the DateTime's Kind are not carried over, and
        ' fields other than these five keep their previous values.
        ComDateTime.Year = _DateTime.Year.ToString()
        ComDateTime.Month = _DateTime.Month.ToString()
        ComDateTime.Day = _DateTime.Day.ToString()
        ComDateTime.Hour = _DateTime.Hour.ToString()
        ComDateTime.Minute = _DateTime.Minute.ToString()
    End Sub

#End Region

End Class
End Namespace
