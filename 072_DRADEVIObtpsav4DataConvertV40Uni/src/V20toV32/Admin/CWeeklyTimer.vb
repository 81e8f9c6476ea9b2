' Converts V2.0 weekly timer settings and their parts (setting lists, lunch time, over time) to
' V3.2. Each method feeds the V2.0-to-V2.3 result into V2.3-to-V3.0 and then into V3.0-to-V3.2.
' The class holds no state. The two earlier stages always receive Nothing as their destination,
' and the ByRef dest reaches only the last stage.
Namespace V20toV32.Admin
    Public Class CWeeklyTimer
        Public Shared Overloads Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            Return V30toV32.Admin.CWeeklyTimer.ConvertItem(V23toV30.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' A collection converter with no destination: each stage returns a collection that is
        ''' passed straight to the next stage.
        ''' </summary>
        Public Shared Overloads Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return V30toV32.Admin.CWeeklyTimer.ConvertList(V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        ''' <summary>
        ''' Lunch time and over time use the same three-stage chain as ConvertItem. A caller can
        ''' therefore convert these parts alone without building a whole weekly timer.
        ''' </summary>
        Public Shared Overloads Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
        End Function

        Public Shared Overloads Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            Return V30toV32.Admin.CWeeklyTimer.ConvertOverTime(V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
