' Converts weekly timer settings from the v2 model to the V71 model by chaining three existing
' converters: V20toV23, then V23toV30, then V30toV71. Each stage feeds its result to the next. The
' class holds no state, so its methods can be called in any order.
Namespace V20toV71.Admin

    ''' <summary>
    ''' CWeeklyTimer の概要の説明です
    ''' </summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Only the last stage receives the caller's dest; the two intermediate stages are
            ' given Nothing as their destination. The value returned is whatever the V30toV71
            ' stage returns.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Lists take no destination at any stage; each stage turns the collection it is given
            ' into the next version's collection type.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch time uses the same three-stage chain as ConvertItem, with dest forwarded only
            ' to the final step.
            Return v4.DataConvertV71.UnityToUnity.V30toV71.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime

            Return v4.DataConvertV71.UnityToUnity.V30toV71.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)

        End Function

    End Class

End Namespace
