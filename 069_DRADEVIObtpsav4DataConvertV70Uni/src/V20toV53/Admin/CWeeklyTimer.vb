' Converts V20 weekly-timer settings into V53 objects: the whole timer, its setting collection,
' and the lunch-time and overtime parameters. Each method nests the V20→V23, V23→V30 and V30→V53
' converters so every stage works on the previous stage's output. Only the last stage receives the
' caller's destination object. The class keeps no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace V20toV53.Admin
    ''' <summary>
    ''' Temp class convert from V20 to V53
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Both inner stages are given Nothing as destination, so the caller's ByRef dest is
            ' touched only by the V30→V53 stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
        End Function


        Public Shared Function ConvertList(
                ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The setting collection passes through the three ConvertList stages with no
            ' destination, so the returned V53 collection is newly produced by the final stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function



        ''' <summary>
        ''' Convert Lunch timer
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
                         ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows the same pattern: the intermediate stages build their own objects
            ' from Nothing, and dest is handed only to the last stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), _
            Nothing), dest)
        End Function

        ''' <summary>
        ''' Convert overtime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime( _
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime is converted the same way. Because dest is ByRef, the caller's variable
            ' will refer to whatever object the V30→V53 stage assigns.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), _
                    Nothing), _
                    dest)
        End Function

    End Class
End Namespace
