' Converts v2 weekly timer settings to the V322 model: the whole timer, its collection of timer
' settings, and its lunch-time and over-time parameters. Every method runs the same three stages
' in order (v2 to V23, V23 to V40 in DataConvertV42, then V40 to V322), and each stage takes the
' previous stage's result. The item methods pass Nothing as the destination to the first two
' stages and the caller's dest only to the last, while the list method has no destination at all.
' Each call builds its own intermediates and nothing is cached.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV40
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace V20toV322.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Converts the whole timer. The returned object comes from the V40-to-V322 stage, which
        ''' also receives the caller's dest ByRef, so any replacement of dest happens there.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objDestV322 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            objDestV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer))
            objDest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(objDestV23, CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer))
            objDestV322 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertItem(objDest, dest)
            Return objDestV322
        End Function

        ''' <summary>
        ''' Converts the settings collection on its own, with no caller-supplied destination; the
        ''' V23 and V40 collections exist only inside this call.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            objDestV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            objDest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList(objDestV23)
            dest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertList(objDest)

            Return dest
        End Function

        ''' <summary>
        ''' Converts the lunch-time parameter. The three stages it calls live in the CWeeklyTimer
        ''' converter class of each layer, not in a separate lunch-time class.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objDestV322 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            objDestV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime))
            objDest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(objDestV23, CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime))
            objDestV322 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertLunchTime(objDest, dest)

            Return objDestV322
        End Function

        ''' <summary>
        ''' Over-time counterpart of ConvertLunchTime, with the same stage order and destination
        ''' handling. Reordering the stages would hand a stage a model of the wrong version's type,
        ''' which would not compile.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objDestV322 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            objDestV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime))
            objDest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(objDestV23, CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime))
            objDestV322 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertOverTime(objDest, dest)

            Return objDestV322
        End Function
    End Class
End Namespace
