' Converts weekly timer settings, the weekly timer setting collection, and the lunch time and
' overtime parameters from the v2.0 data objects to v5.1 ones. Each value runs through three stage
' converters of the same name in turn: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v5.1. Each method
' is one nested expression, so the innermost call runs first and each stage's return value becomes
' the next stage's input. The class has no fields, so calls share no state.
Namespace V20tov51.Admin
Public Class CWeeklyTimer

#Region "Public Method"

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer

        ' The v2.3 and v3.0 stages receive Nothing as their working object, so only their return
        ' values carry data forward. The caller's dest goes to the v5.1 stage alone.
        Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.Admin.CWeeklyTimer.ConvertItem( _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)


    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' No working object is involved at any stage, and the returned collection from the v5.1
        ' stage is the result.
        Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.Admin.CWeeklyTimer.ConvertList( _
                     DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                     DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same chain as ConvertItem: the inner stages get Nothing, and dest reaches only the last
        ' stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.Admin.CWeeklyTimer.ConvertLunchTime( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
        Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.Admin.CWeeklyTimer.ConvertOverTime( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
    End Function

#End Region

End Class
End Namespace
