' Converts weekly timer settings, the timer setting collection, and the lunch time and overtime
' parameters from version 53 to version 20. Every method sends its input through the V53 to V30
' and V30 to V23 converters, each with a new intermediate object. The V23 result then goes to the
' V23 to V20 converter. For single objects, the caller's dest is created first if it is Nothing.
Namespace V53toV20.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Passing Nothing to both intermediate converters means the V30 and V23 timers are
            ' built anew on every call.
            Dim v23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(DataConvertV61.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' Creating dest here guarantees the final converter always gets an existing V20
            ' object. Because the parameter is ByRef, a caller that passed Nothing also receives
            ' that instance.
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23, dest)
        End Function


        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Lists take no destination, so each hop returns a new collection and the V20
            ' collection from the last hop is returned directly.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DataConvertV61.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The lunch time parameter follows the ConvertItem pattern: it is rebuilt as fresh V30
            ' and V23 objects before the final step.
            Dim v23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV61.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            ' A caller that passes Nothing gets back, through the ByRef argument, the same
            ' instance that the final converter received.
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23, dest)
        End Function


        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime uses the same order: two fresh intermediate hops, then dest is ensured,
            ' then the V23 to V20 step.
            Dim v23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV61.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23, dest)
        End Function
    End Class
End Namespace
