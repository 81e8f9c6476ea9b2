' Converts weekly-timer admin settings, lunch-time and over-time parameters, and the weekly-timer
' setting collection from the v2 data objects to V64. Each value passes through three converters
' in turn: V20toV23, then V23toV30, then V30toV64. Each stage takes the previous stage's return
' value as its input. Only the last stage sees the caller's dest, so intermediate objects never
' leave the method. No state is kept between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV64.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' The caller's dest is passed ByRef to the V30toV64 stage only, and whatever that stage
        ''' returns is what this method returns.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim _Source As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim _DestV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim _Destv23 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The intermediate destination starts as Nothing, and the chain continues from the
            ' returned value rather than from _Destv23, so anything the stage writes back into
            ' _Destv23 is not used.
            Dim _dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(_Source, _Destv23)

            Dim _temp As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' This is the same hand-off as the previous stage: _temp is a throwaway ByRef slot,
            ' and the returned V30 object feeds the final stage.
            _DestV30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(_dest, _temp)

            Return DataConvertV64.UnityToUnity.V30toV64.Admin.CWeeklyTimer.ConvertItem(_DestV30, dest)
        End Function
        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _temp_V30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing

            ' The nested calls run inside out: the v2 collection becomes a V23 collection first,
            ' which is then converted to V30. The Nothing assigned above is always overwritten
            ' here.
            _temp_V30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            Dim result As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV64.UnityToUnity.V30toV64.Admin.CWeeklyTimer.ConvertList(_temp_V30)
            Return result
        End Function
        ''' <summary>
        ''' Runs a single lunch-time parameter through the same three-stage chain as ConvertItem,
        ''' using each version's CWeeklyTimer.ConvertLunchTime.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim _Source As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim _DestV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim _Destv23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim _dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(_Source, _Destv23)

            Dim _temp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            _DestV30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(_dest, _temp)

            Return DataConvertV64.UnityToUnity.V30toV64.Admin.CWeeklyTimer.ConvertLunchTime(_DestV30, dest)
        End Function
        ''' <summary>
        ''' Runs the over-time parameter through the same chain; only the final stage's result and
        ''' its effect on dest reach the caller.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim _Source As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim _DestV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim _Destv23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim _dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(_Source, _Destv23)

            Dim _temp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            _DestV30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(_dest, _temp)

            Return DataConvertV64.UnityToUnity.V30toV64.Admin.CWeeklyTimer.ConvertOverTime(_DestV30, dest)
        End Function
    End Class
End Namespace
