' Exposes the V3.2-to-V2.0 weekly timer conversion in this namespace. The whole timer, its setting
' list, lunch time and overtime each have their own method, and every one forwards unchanged to
' the v3 DataConvertV32 library's CWeeklyTimer.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace V32toV20.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' This converts the whole weekly timer. dest is ByRef and is passed through, so an object
        ''' assigned to it by the callee can reach the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' This takes only the source list and returns the library's converted setting collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function
        ''' <summary>
        ''' dest is ByRef and is passed through untouched. The returned lunch time comes straight
        ''' from the library.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function
        ''' <summary>
        ''' This works like ConvertLunchTime, for the overtime part of the timer.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class

End Namespace
