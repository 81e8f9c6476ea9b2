' Converts weekly-timer administration settings from the v2 data model to the V611 model by
' chaining three existing converters: V20 to V23, V23 to V30, then V30 to V611. Each method builds
' its own intermediate V23 and V30 objects and hands the caller's destination only to the final
' hop, so dest is touched by the last stage alone. The item, lunch-time and overtime methods share
' one shape, while the collection method nests the first two list conversions inside a single
' expression. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter
Namespace V20toV611.Admin
Public Class CWeeklyTimer

    ''' <summary>CWeeklyTimerクラスの変換</summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns> 変換先データ</returns>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

        ' The CType to the parameter's own declared type changes nothing; the value is simply
        ' handed on as the V20 input of the first hop.
        Dim tmpSorce = CType(source, v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer)
        ' The V23 holder starts as Nothing and is replaced by the first hop's return value, so the
        ' result is captured whether or not that converter also writes through its second
        ' argument.
        Dim tmpV23 = CType(Nothing, v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer)

        tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(tmpSorce, tmpV23)

        Dim tmpV30 = CType(Nothing, v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer)
        ' The V30 stage takes the V23 result, so the order is fixed: each converter accepts only
        ' the model one step older than its output.
        tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(tmpV23, tmpV30)

        ' Only this last hop receives the caller's dest, and its return value is what the caller
        ' gets back.
        Return DataConvertV611.UnityToUnity.V30toV611.Admin.CWeeklyTimer.ConvertItem(tmpV30, dest)

    End Function

    ''' <summary>CWeeklyTimerSettingCollectionクラスの変換</summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns> 変換先データ</returns>
    Public Shared Function ConvertList(
                    ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The inner call runs first, turning the V20 collection into a V23 one that the V30
        ' converter then consumes before the V611 step below.
        Dim tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
        Return DataConvertV611.UnityToUnity.V30toV611.Admin.CWeeklyTimer.ConvertList(tmpV30)
    End Function

    ''' <summary>CLunchTimeクラスの変換</summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns> 変換先データ</returns>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                            ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim tmpSorce = CType(source, v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime)
        Dim tmpV23 = CType(Nothing, v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime)

        tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmpSorce, tmpV23)

        Dim tmpV30 = CType(Nothing, v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime)
        tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(tmpV23, tmpV30)

        Return DataConvertV611.UnityToUnity.V30toV611.Admin.CWeeklyTimer.ConvertLunchTime(tmpV30, dest)

    End Function

    ''' <summary>COverTimeクラスの変換</summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns> 変換先データ</returns>
    Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime,
                                                            ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

        Dim tmpSorce = CType(source, v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime)
        Dim tmpV23 = CType(Nothing, v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime)

        tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(tmpSorce, tmpV23)

        Dim tmpV30 = CType(Nothing, v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime)
        tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(tmpV23, tmpV30)

        Return DataConvertV611.UnityToUnity.V30toV611.Admin.CWeeklyTimer.ConvertOverTime(tmpV30, dest)

    End Function

End Class
End Namespace
