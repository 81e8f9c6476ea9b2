Option Strict On
Option Explicit On
Option Infer Off

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV2 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V322toV23.Admin
    ''' <summary>
    ''' Converts weekly timer, lunch time and overtime settings from V322 to V23. Every member
    ''' forwards to the same-named member of the DataConvertV322 V322toV23 Admin CWeeklyTimer and
    ''' adds no checks of its own.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert a Weekly timer variable from one version to other
        ''' </summary>
        ''' <param name="source">[IN] Weekly timer in POLV322</param>
        ''' <param name="dest">[OUT] Weekly timer in POLV23</param>
        ''' <returns>Weekly timer variable</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As POLV4.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As POLV2.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                            As POLV2.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is passed straight on. Use the return value as the result.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' Convert from parameter v322 to v23
        ''' </summary>
        ''' <param name="sourceList">[IN] list in polisy v322</param>
        ''' <returns>List of V23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As POLV4.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                As POLV2.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' There is no destination argument here, so the returned collection is the only
            ' output.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function


        ''' <summary>
        ''' Convert a Lunch time setting between V322 and V23
        ''' </summary>
        ''' <param name="source">[IN] Lunch time setting in V322</param>
        ''' <param name="dest">[Return] Converted data</param>
        ''' <returns>Lunch time setting in V23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As POLV4.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As POLV2.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As POLV2.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' dest is forwarded unchanged. Read the converted lunch time from the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' Convert OverTime setting between V322 and V23
        ''' </summary>
        ''' <param name="source">[IN] OverTime setting in V322</param>
        ''' <returns>OverTime setting in V23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As POLV4.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As POLV2.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                As POLV2.Device.AdminSetting.Permanent.Parameter.COverTime
            ' dest is also taken ByRef here, although the documentation above lists only source.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class
End Namespace
