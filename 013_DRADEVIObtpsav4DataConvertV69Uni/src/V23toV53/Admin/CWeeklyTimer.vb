' Converts V23 weekly timer data to V53 by way of the V30 model. Every method converts the v2
' object with the V23toV30 CWeeklyTimer in v3.DataConvertV30, then feeds the v3 result to the
' matching method of the V30toV53 CWeeklyTimer in v4.DataConvertV69. The timer, lunch time and
' overtime methods give the first stage a Nothing v3 target and the second stage the caller's
' ByRef dest. The setting collection takes no destination at either stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V23toV53.Admin

    ''' <summary>
    ''' Convert weekly timer
    ''' </summary>
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim v23Source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim v30Item As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because the v3 target starts at Nothing, the intermediate object is whatever the
            ' first converter returns, and none of the caller's dest reaches that stage.
            Dim v30Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            v30Item = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v23Source, v30Dest)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(v30Item, dest)
        End Function


        ''' <summary>
        ''' Both stages take only a source, so the returned v4 collection is built by the V30toV53
        ''' converter from the freshly converted v3 collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim v30List As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(v30List)
        End Function

        ''' <summary>
        ''' Uses the same two-stage pattern as ConvertItem, applied to the lunch time parameter
        ''' object; nothing is caught, so a failure in either stage propagates to the caller.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v23Source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim v30Item As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v30Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            v30Item = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v23Source, v30Dest)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(v30Item, dest)
        End Function

        ''' <summary>
        ''' Overtime follows the same pattern; since the caller's variable is passed through, the
        ''' second stage may reassign dest if its parameter is ByRef.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v23Source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim v30Item As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v30Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            v30Item = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v23Source, v30Dest)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(v30Item, dest)
        End Function

    End Class

End Namespace
