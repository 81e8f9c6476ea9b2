' Converts v345 weekly timer settings to v41 by passing every call to the same-named method of
' DataConvertV41.UnityToUnity.V345toV41.Admin.CWeeklyTimer. ConvertItem handles the whole timer
' and ConvertList its collection of timer settings. ConvertLunchTime and ConvertOverTime handle
' the lunch-break and overtime parameters on their own.
Namespace V345toV41.Admin

Public Class CWeeklyTimer

    ''' <summary>
    ''' dest is passed on by reference, so if the delegated method assigns a new object, the
    ''' caller's variable receives it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

#Region "リスト"
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CWeeklyTimer.ConvertList(sourceList)

    End Function
#End Region

#Region "昼休み"
    ''' <summary>
    ''' Uses the same delegation and ByRef handling of dest as ConvertItem, but for the lunch-time
    ''' parameter alone.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function
#End Region

#Region "残業時間"
    ''' <summary>
    ''' Likewise for the overtime parameter, and the result is the value the delegated method
    ''' returns.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function
#End Region

End Class
End Namespace
