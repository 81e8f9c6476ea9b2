' Converts v2.3 weekly timer settings to v3.4, either as a whole timer or as separate parts: the
' timer-setting list, the lunch time and the overtime. Every method goes through v3.0, calling the
' V23toV30 weekly timer converter first and the V30toV34 one second. Methods that take a dest pass
' it only to the second converter. The v3.0 objects are built per call and not kept.
Imports DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV4_V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV3_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV2_V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV34.Admin

    ''' <summary>
    ''' AdminSetting.Permanent に関するコンバートを行います。 ( Ver.2 --> Ver.34 )
    ''' </summary>
    ''' <remarks>
    ''' 2.3 -> 3.0.1 -> 3.4 へ順次変換する
    ''' </remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' CweeklyTimerの変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2_V23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV4_V34.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV4_V34.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim sourceV23 As DataObjectV2_V23.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim destV34 As DataObjectV4_V34.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim tempItemV30 As DataObjectV3_V30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Nothing as the v3.0 destination, so the first step creates the intermediate timer
            ' settings itself.
            Dim initItemV30 As DataObjectV3_V30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            '2.3 -> 3.0.1
            tempItemV30 = V23toV30.Admin.CWeeklyTimer.ConvertItem(sourceV23, initItemV30)

            '3.0.1 -> 3.4
            destV34 = V30toV34.Admin.CWeeklyTimer.ConvertItem(tempItemV30, dest)

            ' The v3.4 timer from the second step. Callers should take this value rather than
            ' assume dest was filled in place.
            Return destV34

        End Function

        ''' <summary>
        ''' 個別に、夜間時間設定１・２リストの変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV2_V23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV4_V34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim sourceV23 As DataObjectV2_V23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = source
            Dim destV34 As DataObjectV4_V34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list conversion has no destination. Each converter returns the collection it
            ' built, and the v3.0 list exists only inside this call.
            Dim tempListV30 As DataObjectV3_V30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' 2.3  -> 3.0.1
            tempListV30 = V23toV30.Admin.CWeeklyTimer.ConvertList(sourceV23)
            ' 3.0.1  -> 3.4
            destV34 = V30toV34.Admin.CWeeklyTimer.ConvertList(tempListV30)
            ' The converted v3.4 collection of weekly timer settings.
            Return destV34
        End Function
        ''' <summary>
        ''' 個別に、昼休み設定情報のコンバートを行います。
        ''' </summary>
        ''' <param name="source">コンバート元情報</param>
        ''' <param name="dest"></param>
        ''' <returns>コンバート後情報</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV2_V23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV4_V34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV4_V34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim sourceV23 As DataObjectV2_V23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim destV34 As DataObjectV4_V34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tempItemV30 As DataObjectV3_V30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Nothing is passed directly as the v3.0 destination, with the same effect as the
            ' typed Nothing local in ConvertItem.
            tempItemV30 = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(sourceV23, Nothing)     '2.3 -> 3.0.1
            ' Only this second step receives the caller's dest.
            destV34 = V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(tempItemV30, dest)     '3.0.1 -> 3.4
            ' The v3.4 lunch-time settings from the second step, which callers should use in place
            ' of dest.
            Return destV34
        End Function
        ''' <summary>
        ''' 個別に、夜間時間設定１情報のコンバートを行います。
        ''' </summary>
        ''' <param name="source">コンバート元情報</param>
        ''' <param name="dest"></param>
        ''' <returns>コンバート後情報</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV2_V23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV4_V34.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV4_V34.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim sourceV23 As DataObjectV2_V23.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim destV34 As DataObjectV4_V34.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tempItemV30 As DataObjectV3_V30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime goes through the same two steps, starting from a Nothing v3.0 destination.
            tempItemV30 = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(sourceV23, Nothing)     '2.3 -> 3.0.1
            ' Converts the intermediate v3.0 overtime settings into the caller's v3.4 dest.
            destV34 = V30toV34.Admin.CWeeklyTimer.ConvertOverTime(tempItemV30, dest)     '3.0.1 -> 3.4
            ' The v3.4 overtime settings returned by the second step.
            Return destV34
        End Function
    End Class

End Namespace
