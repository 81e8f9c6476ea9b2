Imports DeviceV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DeviceV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DeviceV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DeviceV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V20toV50.Admin
    ''' <summary>
    ''' CWeeklyTimer
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DeviceV20.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DeviceV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DeviceV50.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The inner 2.0-to-2.3 call runs before the 2.3-to-3.0 call. Both get Nothing as
            ' destination, so dest is seen only by the final 5.0 step.
            Dim _objSource As DeviceV30.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            Return V30toV50.Admin.CWeeklyTimer.ConvertItem(_objSource, dest)
        End Function
        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DeviceV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DeviceV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection path has no destination argument at any hop, so the 5.0 collection
            ' returned comes from the 3.0-to-5.0 ConvertList.
            Dim _objSource As DeviceV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            Return V30toV50.Admin.CWeeklyTimer.ConvertList(_objSource)
        End Function
        ''' <summary>
        ''' ConvertLunchTime
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DeviceV20.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DeviceV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DeviceV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time passes through 2.3 and 3.0 objects that live only for this call; the
            ' caller's dest reaches only the last step.
            Dim _objSource As DeviceV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            Return V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(_objSource, dest)
        End Function
        ''' <summary>
        ''' ConvertOverTime
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DeviceV20.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DeviceV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DeviceV50.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime follows the same path; the dest passed in here is handed to the 3.0-to-5.0
            ' converter as received.
            Dim _objSource As DeviceV30.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            Return V30toV50.Admin.CWeeklyTimer.ConvertOverTime(_objSource, dest)
        End Function

    End Class

End Namespace
