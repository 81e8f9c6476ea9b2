' Converts v2 weekly-timer data to the v4.1 object model by chaining three existing converters: v2
' to v2.3, v2.3 to v3.0, and v3.0 to v4.1. It handles a single timer, a timer collection, and the
' lunch-time and overtime parameters. In each single-object method, every stage's result becomes
' the next stage's input. Each intermediate stage gets a local Nothing as its destination, and
' only the final v4.1 stage receives the caller's dest. The class is Shared-only and holds no
' state, so its methods can be called in any order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V20toV41.Admin

Public Class CWeeklyTimer

    ''' <summary>
    ''' WeeklyTimer情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換済みデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Receives the v3.0 result. The separate Nothing variable declared below is what the
        ' v2.3-to-v3.0 stage is given as its destination.
        Dim objCWeeklyTimerV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim objCWeeklyTimerV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing


        ' First hop, v2 to v2.3. The three hops cannot be reordered, because each hop's input type
        ' is the previous hop's output type.
        objCWeeklyTimerV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, objCWeeklyTimerV23)

        Dim objCWeeklyTimerV30ret As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing


        ' Second hop, v2.3 to v3.0. Its destination is a Nothing local, not any object supplied by
        ' the caller.
        objCWeeklyTimerV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(objCWeeklyTimerV23, objCWeeklyTimerV30ret)

        'V3.0-V4.1へのConvert

        Dim retWeeklyTimer As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        ' Third hop, and the only one that sees the caller's dest. Whether the caller's ByRef
        ' variable ends up changed depends on what the v4.1 converter does with that argument.
        retWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertItem(objCWeeklyTimerV30, dest)


        ' The result of the v4.1 converter is passed back as is; no fields are adjusted here.
        Return retWeeklyTimer
    End Function
    ''' <summary>
    ''' WeeklyTimer情報リストを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換済みデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The nested calls run innermost first, turning the v2 collection into v2.3 and then v3.0.
        ' There is no caller destination in this method; each stage's returned collection feeds
        ' the next.
        Dim ListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
        ' Final hop to the v4.1 collection type that the caller receives.
        Dim ListV41 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
            DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertList(ListV30)

        Return ListV41

    End Function
    ''' <summary>
    ''' LunchTime情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換済みデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime


        ' The lunch-time parameter follows the same three-hop chain. Each version's weekly-timer
        ' converter class supplies its lunch-time step.
        Dim objCLunchTimeV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing


        objCLunchTimeV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, objCLunchTimeV23)

        Dim objCLunchTimeV30ret As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing


        ' The v2.3 lunch time goes to v3.0 with a Nothing destination, so no caller object is
        ' involved yet.
        Dim objCLunchV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objCLunchTimeV23, objCLunchTimeV30ret)

        ' dest reaches only this last hop, so the caller's object is touched solely by the
        ' v3.0-to-v4.1 converter.
        Dim objCLunchV41 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertLunchTime(objCLunchV30, dest)

        Return objCLunchV41
    End Function

    ''' <summary>
    ''' OverTime情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換済みデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime


        ' The overtime parameter uses the same pattern as lunch time, with each intermediate
        ' result starting from Nothing.
        Dim objCOverTimeV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing


        objCOverTimeV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, objCOverTimeV23)

        Dim objCOverTimeV30ret As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing


        ' The v2.3 overtime converts to v3.0. This result is the only input to the final stage.
        Dim objCOverTimeV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objCOverTimeV23, objCOverTimeV30ret)

        ' The caller's dest is handed only to the v4.1 converter, whose return value this method
        ' returns.
        Dim objCOverTimeV41 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertOverTime(objCOverTimeV30, dest)

        Return objCOverTimeV41
    End Function


End Class

End Namespace
