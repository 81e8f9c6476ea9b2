' Converts V4.2 weekly timer administration settings to V3.1: the timer as a whole, its collection
' of timer settings, and its lunch-time and overtime parameters. Each method forwards to the
' same-named method of the V42toV31 Admin CWeeklyTimer converter and returns that result
' untouched. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31

Namespace V42toV31.Admin


    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so the caller's variable follows any object the converter puts there. The
        ''' same holds for ConvertLunchTime and ConvertOverTime.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer _
                                          ) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' This is the only converter here without a destination argument, so the V3.1 collection
        ''' comes solely from the return value.
        ''' </summary>
        Public Shared Function ConvertList( _
                        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                        ) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        Public Shared Function ConvertLunchTime( _
                        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                        ) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        Public Shared Function ConvertOverTime( _
                        ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime _
                        ) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime

            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV31.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class

End Namespace
