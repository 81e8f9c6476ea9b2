' Converts weekly timer settings from V23 to V62, covering the timer object itself, its setting
' collection, and the lunch-time and overtime parts. Every method uses the same two steps: the
' V23-to-V30 converter with no destination, then the V30-to-V62 converter, which alone sees the
' caller's destination. No state is shared between calls.
Namespace V23toV62.Admin
    '/*----------------------------------------------------------------------------*/
    '/* FILE NAME   : CWeeklyTimer.vb                                              */
    '/*                                                               .NET 2010/12/2*/
    '/* DESCRIPTION :                                                              */
    '/*  機 能 :  週間タイマー設定設定の変換                                       */
    '/*----------------------------------------------------------------------------*/
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Converts the whole weekly timer. The ByRef dest is handed only to the V30-to-V62 stage,
        ''' so any existing V62 object the caller supplies is filled or replaced there.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer,
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            _v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.Admin.CWeeklyTimer.ConvertItem(_v30, dest)
        End Function

        ''' <summary>
        ''' Converts the timer setting collection. This method has no destination argument: the
        ''' second stage's collection is always the one returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            _v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.Admin.CWeeklyTimer.ConvertList(_v30)
        End Function

        ''' <summary>
        ''' Converts the lunch-time part on its own. The V30 value is a temporary created by the
        ''' first stage.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            _v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.Admin.CWeeklyTimer.ConvertLunchTime(_v30, dest)

        End Function

        ''' <summary>
        ''' Converts the overtime part the same way. dest is ByRef, so the caller's variable goes
        ''' straight to the V30-to-V62 stage.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime,
                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            _v30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV62.Admin.CWeeklyTimer.ConvertOverTime(_v30, dest)
        End Function

    End Class

End Namespace
