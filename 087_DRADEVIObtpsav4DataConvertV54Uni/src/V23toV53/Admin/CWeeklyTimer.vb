Option Strict On
Option Explicit On
Option Infer Off

Namespace V23toV53.Admin
    ''' <summary>
    ''' Class define function for converting weekly timer information
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert from v23 to v53
        ''' </summary>
        ''' <remarks>2011/12/21</remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            'v23 to v30
            Dim pDest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' This is a two-stage conversion. The v2.3-to-v3.0 step gets Nothing as its target,
            ' and the intermediate object lives only in pDest. The caller's ByRef dest is given
            ' only to the v3.0-to-v5.3 step.
            pDest = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            'v30 to v53
            Return bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(pDest, dest)
        End Function

        ''' <summary>
        ''' Convert from v23 to v53
        ''' </summary>
        ''' <remarks>2011/12/21</remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            'v23 to v30
            Dim pDest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Lists take no destination argument. The v3.0 collection returned here is the sole
            ' input to the v5.3 stage, and the v5.3 result is what the caller receives.
            pDest = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            'v30 to v53
            Return bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(pDest)
        End Function
        ''' <summary>
        ''' Convert from v23 to v53
        ''' </summary>
        ''' <remarks>2011/12/21</remarks>

        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            'v23 to v30
            Dim pDest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same two-stage pattern as ConvertItem. Nothing goes to the first stage, and the
            ' caller's dest reaches only the v3.0-to-v5.3 lunch-time conversion.
            pDest = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            'v30 to v53
            Return bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(pDest, dest)
        End Function
        ''' <summary>
        ''' Convert from v23 to v53
        ''' </summary>
        ''' <remarks>2011/12/21</remarks>

        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            'v23 to v30
            Dim pDest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same two-stage pattern as ConvertItem. Nothing goes to the first stage, and the
            ' caller's dest reaches only the v3.0-to-v5.3 overtime conversion.
            pDest = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            'v30 to v53
            Return bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(pDest, dest)
        End Function
    End Class
End Namespace
