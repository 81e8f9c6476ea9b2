' Converts V30 weekly timer settings, the list of timer entries, and the lunch-time and overtime
' parameters to V20, first to V23 and then from V23 to V20. The three single-object methods create
' an empty V20 object when the caller's ByRef dest is Nothing. The caller's variable is set to
' that object before the second stage runs, so that stage never receives Nothing. The list method
' has no destination and just passes the V23 list on.
Namespace V30toV20.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert single structure from V30 to V20
        ''' </summary>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' The V23 timer returned here is the only thing passed on; the first stage is given
            ' Nothing as its destination.
            destTemp = V30toV23.Admin.CWeeklyTimer.ConvertItem(sourceTemp, destTemp)

            ' A caller passing Nothing gets a new V20 object assigned to its ByRef variable; an
            ' existing dest is kept and handed on unchanged.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(destTemp, dest)

        End Function

        ''' <summary>
        ''' Convert List of time and functions from V30 to V20
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' No local copy of the source is made; the V30 list goes straight to the V23 stage.
            destTemp = V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
            ' The V20 collection returned is built by the V23-to-V20 step from the intermediate
            ' list alone.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(destTemp)

        End Function


        ''' <summary>
        ''' Convert Lunch Time from V30 to V20
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            ' As in ConvertItem, the V23 lunch time comes only from this call's return value.
            destTemp = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(sourceTemp, destTemp)

            ' A missing lunch-time object is created here so the V20 stage is never given Nothing
            ' as its destination.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(destTemp, dest)
        End Function

        ''' <summary>
        ''' Convert Overtime settings from V30 to V20
        ''' </summary>
        Public Shared Function ConvertOverTime(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime,
                                               ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            destTemp = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(sourceTemp, destTemp)

            ' Overtime follows the same rule: dest is created only when it is Nothing, so an
            ' object the caller already has is reused.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(destTemp, dest)

        End Function

    End Class
End Namespace
