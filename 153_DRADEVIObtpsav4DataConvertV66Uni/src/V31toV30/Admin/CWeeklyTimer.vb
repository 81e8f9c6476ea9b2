' Converts the weekly timer setting and its parts, namely the timer setting collection, lunch time
' and overtime, from V31 to V30 objects. Every method forwards its arguments to the same-named
' method of the library V31-to-V30 converter and returns the result. The conversion rules
' therefore live entirely in that library.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is passed on by reference, so a target the library creates or replaces is visible
        ''' to the caller as well as being returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, _
           ByRef dest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>
        ''' The lunch time and overtime converters pass dest on by reference in the same way, so the
        ''' caller's variable follows any instance the library assigns.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                      ByRef dest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                      ByRef dest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class

End Namespace
