' Converts weekly timer settings, their setting list, lunch time and overtime values from the V30
' model down to V20. Each goes first through this library's V30-to-V23 converter and then through
' the V23 library's V23-to-V20 converter. The three single-object methods add one step after the
' V23 value exists: they create a V20 destination when the caller passed Nothing. Because dest is
' ByRef, that new object also ends up in the caller's variable.
Namespace V30toV20.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' This runs only after the V23 stage, so if that stage throws, the caller's dest stays
            ' Nothing. A caller that passes an existing object keeps that same object as the V20
            ' destination.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(intermediate, dest)
        End Function

        ''' <summary>
        ''' The setting list has no destination parameter, and the list returned by the V23-to-V20
        ''' stage is passed back as is.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(intermediate)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' Same rule as for the timer: a missing V20 lunch time object is made here and written
            ' back through the ByRef dest before the final stage runs.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(intermediate, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Overtime follows the same pattern, so the final stage always receives a destination
            ' that is not Nothing.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(intermediate, dest)
        End Function
    End Class
End Namespace
