' The V32 weekly timer, its setting list, its lunch time and its overtime are passed through the
' V32-to-V30 and V30-to-V23 converters and then to the V23-to-V20 converter. Each method nests the
' first two calls and returns whatever the last step returns, so no state is kept here.
Namespace V32toV20.Admin
    ''' <summary>
    ''' Converts the V32 weekly timer to V20 through V30 and V23. Only the last step receives the
    ''' caller's dest.
    ''' </summary>
    Public Class CWeeklyTimer

        Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Given Nothing, the V32-to-V30 step builds a new V30 timer, so the caller's objects
            ' are not reached until the final step.
            Dim tempSource As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tempSource, dest)
        End Function

        Shared Function ConvertList(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The first step returns a new V30 list with one entry per source entry, in order. It
            ' enumerates source, so source must not be Nothing.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        Shared Function ConvertLunchTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The V32-to-V30 step builds a new lunch time from the enable flag and the on and off
            ' times.
            Dim tempSource As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tempSource, dest)
        End Function

        Shared Function ConvertOverTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime carries the enable flag, the password and the password's enable flag, and
            ' the V32-to-V30 step copies them as they are.
            Dim tempSource As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tempSource, dest)
        End Function

    End Class
End Namespace
