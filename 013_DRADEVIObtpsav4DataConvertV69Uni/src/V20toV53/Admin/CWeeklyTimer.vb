' Converts v2 permanent-setting CWeeklyTimer data and its parts to the V53 model, with each method
' chaining the V20toV23, V23toV30 and V30toV53 converters of the same name. The whole timer, its
' lunch time and its over time take a caller-supplied dest that only the final stage receives,
' while the inner stages get Nothing. The setting collection is converted by ConvertList with no
' destination, so each stage produces the collection handed to the next.
Namespace V20toV53.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' The calls are nested inside out: V20toV23 runs first, then V23toV30, then V30toV53 with
        ''' dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Each stage's return value is passed straight to the next without a check, so whatever an
        ''' earlier stage returns, including Nothing, reaches the later one as its source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))

        End Function

        ''' <summary>
        ''' ConvertLunchTime and ConvertOverTime below follow the ConvertItem pattern for the
        ''' CLunchTime and COverTime parameter types. dest is ByRef and goes only to the V30toV53
        ''' stage.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)

        End Function

    End Class

End Namespace
