' Converts the V42 weekly timer administration setting and its parts, namely the per-day setting
' list, lunch time and overtime, into V41 objects. The class holds no state. Every function
' forwards to the same-named function of UnityToUnity's V42toV41 CWeeklyTimer class and returns
' its result unchanged.
Namespace V42toV41.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' dest is passed ByRef here and in the lunch-time and overtime converters, so a caller's
    ''' variable may end up pointing at an instance built by the delegate.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Takes only the source list and returns whatever V41 collection the delegate builds, with no
    ''' destination argument to fill.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Admin.CWeeklyTimer.ConvertList(sourceList)
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function
End Class
End Namespace
