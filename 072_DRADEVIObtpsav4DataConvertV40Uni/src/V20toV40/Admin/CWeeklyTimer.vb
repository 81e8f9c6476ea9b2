' Converts version 2 weekly-timer administration settings to version 4.0, including their setting
' list and their lunch-time and overtime parameters. Each method runs the value through the 2.0 to
' 2.3, 2.3 to 3.0 and 3.0 to 4.0 converters, innermost first. It returns whatever the last step
' produces. The class keeps no state between calls.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV40.Admin
    ''' <summary>
    ''' [DataConvert.UnityToUnity.V20toV40.Admin.CWeeklyTimer]
    ''' </summary>
    Public Class CWeeklyTimer


        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The two inner steps get Nothing as their destination, so the caller's dest reaches
            ' only the 4.0 converter.
            Return V30toV40.Admin.CWeeklyTimer.ConvertItem(V23toV30.Admin.CWeeklyTimer.ConvertItem(V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


            ' There is no destination argument, so each stage's returned collection becomes the
            ' next stage's input.
            Return V30toV40.Admin.CWeeklyTimer.ConvertList(V23toV30.Admin.CWeeklyTimer.ConvertList(V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This uses the same three-step chain as ConvertItem, with dest passed ByRef to the
            ' final step only.
            Return V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime

            ' An exception in any of the three steps stops the chain before the later steps run.
            Return V30toV40.Admin.CWeeklyTimer.ConvertOverTime(V23toV30.Admin.CWeeklyTimer.ConvertOverTime(V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
        End Function


    End Class
End Namespace
