' Converts V23 administrator settings to V511s in two areas: network IP filtering, and the weekly
' timer with its lunch-time and over-time parts. Every method chains two library calls, with
' KoConv30 turning the V23 object into V30 and KoConv511s turning that V30 object into V511s. Item
' methods pass Nothing as the V30 destination and hand the caller's V511s dest only to the second
' call. The list methods take no destination and return whatever the second call builds. The
' methods hold no state and can be called in any order.
Imports KoObj23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports KoConv23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports KoObj30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KoConv30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports KoObj511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports KoConv511s = DRADEVIO.bt.psa.v4.DataConvertV511s

Namespace V23toV511s.Admin

    ''' <summary>
    ''' 名称：ネットワークIPフィルタリング設定変換クラス<br/>
    ''' 機能：ネットワークIPフィルタリング設定に関する変換を行う<br/>
    ''' 備考：<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' 機能：ネットワークIPフィルタリング設定項目DeviceV23から DeviceV511sへの変換
        ''' </summary>
        ''' <param name="source">変換元のデータ </param>
        ''' <param name="dest">変換先のデータ </param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As KoObj23.Device.AdminSetting.Network.CIPFiltering _
                                        , ByRef dest As KoObj511s.Device.AdminSetting.Network.CIPFiltering _
                               ) As KoObj511s.Device.AdminSetting.Network.CIPFiltering

            Dim objSource As KoObj23.Device.AdminSetting.Network.CIPFiltering = source
            ' A V30 object comes from the V23-to-V30 converter alone, because Nothing is passed as
            ' its destination.
            Dim dest2 As KoObj30.Device.AdminSetting.Network.CIPFiltering = KoConv30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(objSource, Nothing)
            ' The caller's dest takes part only here, where the V30 result is converted to V511s.
            Dim destV511s As KoObj511s.Device.AdminSetting.Network.CIPFiltering = KoConv511s.UnityToUnity.V30toV511s.Admin.CIPFiltering.ConvertItem(dest2, dest)

            Return destV511s
        End Function

        ''' <summary>
        ''' 機能：ネットワークIPフィルタリング設定項目DeviceV23から DeviceV511sへの変換
        ''' </summary>
        ''' <param name="source">変換元のデータ </param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As KoObj23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                               ) As KoObj511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Filtering address ranges have no destination parameter at either stage; each stage
            ' builds its result from its input alone.
            Dim dest2 As KoObj30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = KoConv30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            ' The V511s range is built from the V30 intermediate, never directly from the V23
            ' source.
            Dim dest As KoObj511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = KoConv511s.UnityToUnity.V30toV511s.Admin.CIPFiltering.ConvertList(dest2)

            Return dest
        End Function

    End Class

    ''' <summary>
    ''' 名称：タイマー/エネルギー設定変換クラス<br/>
    ''' 機能：タイマー/エネルギー設定に関する変換を行う<br/>
    ''' 備考：<br/>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 機能：タイマー/エネルギー設定項目DeviceV23から DeviceV511sへの変換
        ''' </summary>
        ''' <param name="source">変換元のデータ </param>
        ''' <param name="dest">変換先のデータ </param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As KoObj23.Device.AdminSetting.Permanent.CWeeklyTimer _
                                        , ByRef dest As KoObj511s.Device.AdminSetting.Permanent.CWeeklyTimer _
                               ) As KoObj511s.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim objSource As KoObj23.Device.AdminSetting.Permanent.CWeeklyTimer = source
            ' The weekly timer follows the same two-stage order, and the order cannot be reversed,
            ' because the second converter takes only V30 input.
            Dim dest2 As KoObj30.Device.AdminSetting.Permanent.CWeeklyTimer = KoConv30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(objSource, Nothing)
            ' dest is forwarded to the V30-to-V511s converter together with the intermediate
            ' timer.
            Dim destV511s As KoObj511s.Device.AdminSetting.Permanent.CWeeklyTimer = KoConv511s.UnityToUnity.V30toV511s.Admin.CWeeklyTimer.ConvertItem(dest2, dest)

            Return destV511s
        End Function
        ''' <summary>
        ''' 機能：時間帯設定項目DeviceV23から DeviceV511sへの変換
        ''' </summary>
        ''' <param name="source">変換元のデータ </param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As KoObj23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                               ) As KoObj511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The whole time-band collection is converted to V30 in one call, with no start index
            ' or destination list involved.
            Dim dest2 As KoObj30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = KoConv30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            ' The V511s collection returned to the caller is the output of the second stage.
            Dim dest As KoObj511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = KoConv511s.UnityToUnity.V30toV511s.Admin.CWeeklyTimer.ConvertList(dest2)

            Return dest
        End Function
        ''' <summary>
        ''' 機能：昼休時間帯設定項目DeviceV23から DeviceV511sへの変換
        ''' </summary>
        ''' <param name="source">変換元のデータ </param>
        ''' <param name="dest">変換先のデータ </param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As KoObj23.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                        , ByRef dest As KoObj511s.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                               ) As KoObj511s.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim objSource As KoObj23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            ' Lunch time is converted through the CWeeklyTimer classes of both libraries, not
            ' through a class of its own.
            Dim dest2 As KoObj30.Device.AdminSetting.Permanent.Parameter.CLunchTime = KoConv30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objSource, Nothing)
            ' dest reaches only this call; the V30 step never sees it.
            Dim destV511s As KoObj511s.Device.AdminSetting.Permanent.Parameter.CLunchTime = KoConv511s.UnityToUnity.V30toV511s.Admin.CWeeklyTimer.ConvertLunchTime(dest2, dest)

            Return destV511s
        End Function
        ''' <summary>
        ''' 時間外設定を変換するメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As KoObj23.Device.AdminSetting.Permanent.Parameter.COverTime _
                                       , ByRef dest As KoObj511s.Device.AdminSetting.Permanent.Parameter.COverTime _
                               ) As KoObj511s.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim objSource As KoObj23.Device.AdminSetting.Permanent.Parameter.COverTime = source
            ' Over-time settings repeat the lunch-time pattern, using the COverTime types of each
            ' version.
            Dim dest2 As KoObj30.Device.AdminSetting.Permanent.Parameter.COverTime = KoConv30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objSource, Nothing)
            Dim destV511s As KoObj511s.Device.AdminSetting.Permanent.Parameter.COverTime = KoConv511s.UnityToUnity.V30toV511s.Admin.CWeeklyTimer.ConvertOverTime(dest2, dest)

            ' Return the V511s result; the V30 intermediate goes out of scope when the method
            ' ends.
            Return destV511s
        End Function
    End Class
End Namespace
