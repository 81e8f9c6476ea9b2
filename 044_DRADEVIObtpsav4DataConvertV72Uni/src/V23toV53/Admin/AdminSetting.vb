' Converts V2.3 administrator settings for IP filtering and the weekly timer to V5.3 in two
' stages. The v3 library first turns the V2.3 object into its V3.0 form. That V3.0 result then
' goes to the same-named method of the V30toV53 converters, whose result is returned. The V3.0
' object exists only during the call, and nothing is stored in the classes.
Imports KOM = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports KOM2 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports KM = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting

Namespace V23toV53.Admin

#Region "データ変換クラス"
    ''' <summary>
    ''' IPFiltering設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' 構造体の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As KOM.Network.CIPFiltering, ByRef dest As KM.Network.CIPFiltering) As KM.Network.CIPFiltering
            ' Starts as Nothing, so the first stage gets no existing destination; only the
            ' returned V3.0 object, not this variable, feeds the second stage.
            Dim item As KOM2.Network.CIPFiltering = Nothing
            ' The caller's dest is used only in the V3.0-to-V5.3 stage.
            Return V30toV53.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, item), dest)
        End Function

        ''' <summary>
        ''' (V23 Network.Parameter.CFilteringAddressRange->V53 Network.Parameter.CFilteringAddressRange)
        ''' </summary>
        ''' <param name="source">CFilteringAddressRangeのデータ</param>
        ''' <returns>CFilteringAddressRangeのデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As KOM.Network.Parameter.CFilteringAddressRange) As KM.Network.Parameter.CFilteringAddressRange
            ' Collection conversion needs no intermediate variable because the V3.0 list comes
            ' back as a return value and goes directly into the second stage.
            Return V30toV53.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
        End Function
    End Class

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As KOM.Permanent.CWeeklyTimer, ByRef dest As KM.Permanent.CWeeklyTimer) As KM.Permanent.CWeeklyTimer
            Dim item As KOM2.Permanent.CWeeklyTimer = Nothing
            ' Same order as CIPFiltering.ConvertItem: V2.3 to V3.0 with item as destination, then
            ' V3.0 to V5.3 with the caller's dest.
            Return V30toV53.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, item), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As KOM.Permanent.Parameter.CWeeklyTimerSettingCollection) As KM.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return V30toV53.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As KOM.Permanent.Parameter.CLunchTime, ByRef dest As KM.Permanent.Parameter.CLunchTime) As KM.Permanent.Parameter.CLunchTime
            Dim item As KOM2.Permanent.Parameter.CLunchTime = Nothing
            ' Lunch time and overtime follow the same pattern, each with its own
            ' Nothing-initialised V3.0 intermediate of the matching parameter type.
            Return V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, item), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As KOM.Permanent.Parameter.COverTime, ByRef dest As KM.Permanent.Parameter.COverTime) As KM.Permanent.Parameter.COverTime
            Dim item As KOM2.Permanent.Parameter.COverTime = Nothing
            Return V30toV53.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, item), dest)
        End Function
    End Class

#End Region
End Namespace
