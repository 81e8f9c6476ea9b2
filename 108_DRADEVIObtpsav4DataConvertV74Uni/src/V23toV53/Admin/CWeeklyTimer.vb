' Converts weekly timer settings from V2.3 to V5.3 by chaining two converters. Each V2.3 input
' goes through DataConvertV30's V23toV30 weekly timer converter, and that V3.0 output is passed to
' the matching DataConvertV74 V30toV53 method. The item, lunch time and overtime methods give the
' V3.0 step Nothing as its destination and pass the caller's dest only to the V5.3 step.
' ConvertList takes no destination at all.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV53.Admin

Public Class CWeeklyTimer

    ''' <summary>
    ''' 設定情報をコピーする。
    ''' </summary>
    ''' <param name="source">設定情報</param>
    ''' <param name="dest">設定情報のコピー先</param>
    ''' <returns>設定情報(V5.3形式)</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The V3.0 timer exists only as an argument, so nothing the caller placed in dest affects
        ' the V2.3-to-V3.0 step.
        Return DataConvertV74.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' 時間情報をコピーする。
    ''' </summary>
    ''' <param name="source">設定情報</param>
    ''' <returns>設定情報(V5.3形式)</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The V3.0 list produced from source goes straight into the V5.3 list conversion, and that
        ' result is returned.
        Return DataConvertV74.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
    End Function


    ''' <summary>
    ''' 昼休み時間情報をコピーする。
    ''' </summary>
    ''' <param name="source">設定情報</param>
    ''' <returns>設定情報(V5.3形式)</returns>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' dest is not listed in the summary above, but it is the V5.3 target handed to the second
        ' hop.
        Return DataConvertV74.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' オーバータイム情報をコピーする。
    ''' </summary>
    ''' <param name="source">設定情報</param>
    ''' <returns>設定情報(V5.3形式)</returns>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Same two-hop pattern for overtime: the V3.0 step gets Nothing, and dest reaches only the
        ' V5.3 conversion.
        Return DataConvertV74.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
    End Function


End Class
End Namespace
