' Converts V2.0 weekly timer settings to V3.0 by the two-stage route through V2.3. Each function
' first calls the matching V20toV23 converter, then hands the V2.3 result to the V23toV30
' converter of the same name. The whole timer, its setting collection, and its lunch-time and
' over-time parameters can each be converted on their own, and the functions share no state
' between calls.
Namespace V20toV30.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Nothing is passed as the intermediate target, so the first stage does not write into
            ' the caller's dest.
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            'convert to v23.
            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, destV23)
            ' The V2.3 result, not the original V2.0 source, is what reaches the V3.0 stage, while
            ' dest passes through ByRef.
            result = V23toV30.Admin.CWeeklyTimer.ConvertItem(sourceV23, dest)
            Return result
        End Function
        ''' <summary>
        ''' The setting collection takes no destination argument; it goes through the same two
        ''' stages, and the collection returned is the second stage's result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            'convert to v23.
            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            result = V23toV30.Admin.CWeeklyTimer.ConvertList(sourceV23)
            Return result
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows the same pattern, with its own intermediate local set to Nothing
            ' before the first stage.
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            'convert to v23.
            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, destV23)
            ' dest is passed ByRef to the V2.3-to-V3.0 step, so the caller may see it replaced as
            ' well as receiving the return value.
            result = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(sourceV23, dest)
            Return result
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Over time follows the identical order: V2.0 to V2.3 with a Nothing intermediate,
            ' then V2.3 to V3.0 with the caller's dest.
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            'convert to v23.
            sourceV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, destV23)
            result = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(sourceV23, dest)
            Return result
        End Function
    End Class
End Namespace
