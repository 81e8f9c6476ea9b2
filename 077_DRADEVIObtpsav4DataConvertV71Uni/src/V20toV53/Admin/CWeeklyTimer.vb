' Converts v2 weekly timer settings to the V53 model by chaining the V20→V23, V23→V30 and V30→V53
' converters, covering the timer itself, its setting collection, and its lunch time and overtime
' parts. Each method nests the three calls so one stage's output feeds the next. The first two
' stages receive Nothing as destination and create new intermediates, and only the final stage
' receives the caller's ByRef dest.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V20toV53.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

        Return DataConvertV71.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)

    End Function

    ''' <summary>
    ''' The setting collection has no destination parameter. Each stage returns a collection of the
    ''' next version's type, which becomes the following stage's input.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DataConvertV71.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
    End Function

    ''' <summary>
    ''' Lunch time and overtime are exposed on their own, so a caller can map a single part without
    ''' converting a whole weekly timer. Both use the same Nothing-then-dest pattern as ConvertItem.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return DataConvertV71.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        Return DataConvertV71.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
