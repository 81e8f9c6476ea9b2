' Converts V4.22 weekly-timer settings, their setting collections, and lunch-time and overtime
' parameters to the V2.3 model through the v4 DataConvertV422 V4.22→V3.0 converter and then the v3
' DataConvertV30 V3.0→V2.3 converter. Unlike the CAbbr and CIPFiltering item converters, the item
' methods here create a V2.3 dest when the caller passes Nothing, before the final stage runs.
Namespace V422toV23.Admin
    Public Class CWeeklyTimer

#Region "Convert WeeklyTimer"
        '	Convert Item
        Public Shared Function ConvertItem(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Kept as Nothing so the V4.22→V3.0 step gets no target; its returned V3.0 timer is
            ' the input to the final stage.
            Dim objv302 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            objv30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Admin.CWeeklyTimer.ConvertItem([source], objv302)

            ' Creating dest here means the V3.0→V2.3 converter is always handed an object, and
            ' since dest is ByRef the caller's variable already points to it, so a caller may pass
            ' Nothing and still find the object in its variable afterwards.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            ConvertItem = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(objv30, dest)

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' No dest exists for lists: each stage returns its own collection and the V2.3 setting
            ' collection from the last stage is returned directly.
            objv30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            ConvertList = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(objv30)

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows ConvertItem: an empty V3.0 target for the first stage, then a
            ' V2.3 dest created on demand for the second.
            Dim objv303 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            objv30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Admin.CWeeklyTimer.ConvertLunchTime([source], objv303)

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            ConvertLunchTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(objv30, dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime uses the same steps, with objv304 as the empty V3.0 target and a new V2.3
            ' COverTime created when dest is Nothing.
            Dim objv304 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            objv30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.Admin.CWeeklyTimer.ConvertOverTime([source], objv304)

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            ConvertOverTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(objv30, dest)

        End Function
#End Region
    End Class

End Namespace
