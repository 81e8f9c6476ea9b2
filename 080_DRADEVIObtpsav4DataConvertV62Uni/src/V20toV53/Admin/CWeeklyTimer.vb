' Converts weekly timer settings from V2 to V53 by chaining the V20-to-V23, V23-to-V30 and
' V30-to-V53 converters. ConvertItem handles the whole timer object, ConvertList the collection of
' timer settings, and the Parameter methods the lunch-time and overtime parts. Wherever an
' intermediate stage takes a destination it receives Nothing. The caller's ByRef dest goes only to
' the final stage, whose result is returned without further change.
Namespace V20toV53.Admin
Public Class CWeeklyTimer

#Region "Class"
    ''' <summary>
    ''' クラスまとめてformat変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    ''' <remarks>クラスの変換を行う</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The inner V20-to-V23 call runs first. Its V23 result feeds the V23-to-V30 converter,
        ' whose output the last stage turns into the V53 timer.
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)

        'V3->V4変換
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(v3_source, dest)
    End Function

    ''' <summary>
    ''' クラスまとめてListのformat変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks>クラスの変換を行う</remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' ConvertList has no destination parameter at any stage. The returned V53 collection is
        ' whatever the V30-to-V53 ConvertList produces from the V30 list.
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))

        'V3->V4変換
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(v3_source)
    End Function

#End Region

#Region "Parameter"
    ''' <summary>
    ''' The lunch-time and overtime parts can be converted here on their own, without a whole
    ''' CWeeklyTimer. Each keeps the same three-stage order.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

        'V3->V4変換
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(v3_source, dest)
    End Function

    ''' <summary>
    ''' As with ConvertLunchTime, the V2 overtime object passes through V23 and V30 with Nothing as
    ''' the destination before the final stage receives the caller's dest.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        'V2->V3変換
        Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

        'V3->V4変換
        Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(v3_source, dest)
    End Function
#End Region

End Class
End Namespace
