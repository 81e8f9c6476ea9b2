' Converts V23 weekly timer settings, the collection of timer setting entries, the lunch-time
' period and the overtime period into V41 objects. Each method is a single call to the matching
' method of the V23-to-V41 CWeeklyTimer converter in DataConvertV41, with no intermediate model.
' The methods are independent and share no state.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter


Namespace V23toV41.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 新しい構成に変換する(週間タイマー設定)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            'V23→V41
            Dim DataTmp0 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)

            ' The caller's dest is passed to the converter as is. This method does not itself
            ' assign dest; it only returns the converter's result.
            Return DataTmp0
        End Function
        ''' <summary>
        ''' 新しい構成に変換する(週間タイマー設定対象)
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            'V23→V41
            Dim DataTmp0 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertList(source)

            ' The list conversion has no destination argument, so the caller gets the collection
            ' the converter returns.
            Return DataTmp0
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(昼間時間帯(24時間表示を0:00～24:00))
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
            'V23→V41
            Dim DataTmp0 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

            ' CLunchTime follows the same ByRef-dest pattern as ConvertItem. The 0:00 to 24:00
            ' range named in the summary is not checked in this method.
            Return DataTmp0
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(残業時間帯)
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
            'V23→V41
            Dim DataTmp0 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

            ' COverTime is handled the same way, and the converter's result is returned unchanged.
            Return DataTmp0
        End Function


    End Class
End Namespace
