' Converts v4.1 permanent weekly-timer administrator settings to v3.2.2 by forwarding each call to
' the same-named shared method of UnityToUnity.V41toV322.Admin.CWeeklyTimer. The class holds no
' state and adds no validation. ConvertItem handles the complete timer, ConvertList handles its
' collection of timer settings, and the remaining two methods handle the lunch-time and overtime
' parameter objects.
Imports v2 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports v2Bs = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine
Imports v4 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports v4bs = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Namespace V41toV322.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Because dest is ByRef, if the delegated method assigns a fresh object, the caller sees it
    ''' both in its variable and in the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' The setting collection is converted in one call, and the new v3.2.2 collection comes from
    ''' the delegated method.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Admin.CWeeklyTimer.ConvertList(sourceList)
    End Function
    ''' <summary>
    ''' The lunch-time parameter follows the same ByRef pass-through rule as ConvertItem.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function
    ''' <summary>
    ''' The overtime parameter follows the same ByRef pass-through rule, and any exception from the
    ''' delegated call propagates.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function

End Class
End Namespace
