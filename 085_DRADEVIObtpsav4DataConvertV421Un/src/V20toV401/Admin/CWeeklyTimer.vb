' Converts version 2.0 weekly timer data, covering the timer, its setting collection, lunch time
' and overtime, straight to version 4.01. Each method is a one-line pass-through to the matching
' V20toV401 converter in the DataConvertV401 library. No intermediate versions are involved,
' unlike the V4.0 route, which chains three stages.
Imports DRADEVIO.bt.psa.v2

Namespace V20toV401.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert Weekly Timer V20 to V4.01
        ''' </summary>
        ''' <param name="dest">Method support only new item</param>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Source and dest are forwarded unchanged, and the library's result is returned
            ' directly.
            ConvertItem = DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection conversion takes only the source; any new V4.01 collection comes back
            ' from the library call.
            ConvertList = DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertList(source)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ConvertLunchTime = DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            ConvertOverTime = DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class

End Namespace
