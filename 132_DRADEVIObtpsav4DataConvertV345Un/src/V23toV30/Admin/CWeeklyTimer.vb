' Converts V23 weekly timer data to V30: the timer itself, its setting collection, and the
' lunch-time and overtime parameters. Every method is a one-line hand-off to the same-named
' V23toV30 Admin.CWeeklyTimer method in the v3 DataConvertV30 library, so behaviour on empty or
' null input is decided there.
Namespace V23toV30.Admin
''' <summary>
''' 構造体を変換するCWeeklyTimerクラスです。
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' 変換するCWeeklyTimerクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                        ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                      As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

        Dim v30Ret As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The caller's dest is forwarded unchanged, and the v3 result is returned as is.
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)

        Return v30Ret
    End Function

    ''' <summary>
    ''' Converts a whole setting collection in one call. There is no destination argument, so the
    ''' caller always gets the collection returned by the delegate.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim v30Ret As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

        Return v30Ret
    End Function

    ''' <summary>
    ''' Converts the lunch-time parameter on its own; it takes a dest like ConvertItem and forwards
    ''' it as given.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim v30Ret As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        Return v30Ret
    End Function

    ''' <summary>
    ''' Converts the overtime parameter on its own, with the same dest forwarding as the lunch-time
    ''' method.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) _
             As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

        Dim v30Ret As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        Return v30Ret
    End Function


End Class
End Namespace
