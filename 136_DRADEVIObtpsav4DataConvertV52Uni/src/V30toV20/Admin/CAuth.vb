' Converts V3.0 administrator settings into V2.0 by way of a V2.3 intermediate: IP filtering with
' its address ranges, and the weekly timer with its schedule list, lunch time and overtime
' parameters. Each method calls the DataConvertV52 V30toV23 converter and hands its V2.3 result to
' the matching DataConvertV23 V23toV20 method. The IP filtering item method forwards dest
' untouched. The three weekly timer item-level methods allocate a V2.0 dest themselves when given
' Nothing, before stage two runs. List methods take no target and return whatever stage two
' builds.
Namespace V30toV20.Admin

#Region "認証設定"
    #Region "CIPFiltering"
    ''' <summary>
    ''' 認証設定(IP-FAX)クラスを他のバージョンの認証設定(IP-FAX)クラスへコンバート
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' バージョン3.0の認証設定(IP-FAX)クラスから、バージョン2.0の認証設定(IP-FAX)クラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0の認証設定(IP-FAX)クラス</param>
        ''' <param name="dest">バージョン2.0の認証設定(IP-FAX)クラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0の認証設定(IP-FAX)クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' Stage one gets Nothing as its target, so it builds a fresh V2.3 object and the
            ' caller's dest stays untouched until stage two.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' dest is forwarded ByRef unchanged, so how a Nothing dest is handled is left to the
            ' V23toV20 converter.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(sourceV23, dest)
        End Function

        ''' <summary>
        ''' バージョン3.0の認証設定(IP-FAX)アクセス許可セットパラメータコレクションクラスから、バージョン2.0の認証設定(IP-FAX)アクセス許可セットパラメータコレクションクラスへコンバート
        ''' </summary>
        ''' <param name="sourceList">バージョン3.0の認証設定(IP-FAX)アクセス許可セットパラメータコレクションクラス</param>
        ''' <returns>バージョン2.0の認証設定(IP-FAX)アクセス許可セットパラメータコレクションクラス（Nothing指定時は新たにインスタンスを作成し返す）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Converts the V3.0 address range collection into a V2.3 collection that serves only
            ' as input to the next call.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
            ' Returns the V2.0 range collection built by stage two; this method keeps no state
            ' between calls.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(sourceV23)
        End Function
    End Class
    #End Region 'CIPFiltering

    #Region "CWeeklyTimer"
    ''' <summary>
    ''' 認証設定(1週間のスケジュール)クラスを他のバージョンの認証設定(1週間のスケジュール)クラスへコンバート
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' バージョン3.0の認証設定(1週間のスケジュール)クラスから、バージョン2.0の認証設定(1週間のスケジュール)クラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0の認証設定(1週間のスケジュール)クラス</param>
        ''' <param name="dest">バージョン2.0の認証設定(1週間のスケジュール)クラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0の認証設定(1週間のスケジュール)クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Stage one always receives Nothing as its target, so d is an intermediate built for
            ' this call only.
            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Allocating here means the V23toV20 step always receives a non-null V2.0 target.
            ' Since dest is ByRef, a caller that passes Nothing finds its variable set to this new
            ' CWeeklyTimer, which is then passed on to be filled.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The result is whatever stage two returns for d and the now non-null dest.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(d, dest)
        End Function

        ''' <summary>
        '''  バージョン3.0の認証設定(スケジュール項目)パラメータコレクションクラスから、バージョン2.0の認証設定(スケジュール項目)パラメータコレクションクラスへコンバート
        ''' </summary>
        ''' <param name="sourceList">バージョン3.0の認証設定(スケジュール項目)パラメータコレクションクラス</param>
        ''' <returns>バージョン2.0の認証設定(スケジュール項目)パラメータコレクションクラス（Nothing指定時は新たにインスタンスを作成し返す）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Schedule entries are converted into a V2.3 collection first; a list method has no
            ' target, so no allocation step is needed.
            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
            ' Stage two turns the V2.3 schedule collection into the V2.0 collection that is
            ' returned.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(d)
        End Function


        ''' <summary>
        ''' バージョン3.0の認証設定(昼休み)パラメータクラスから、バージョン2.0の認証設定(昼休み)パラメータクラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0の認証設定(昼休み)パラメータクラス</param>
        ''' <param name="dest">バージョン2.0の認証設定(昼休み)パラメータクラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0の認証設定(昼休み)パラメータクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same two-stage pattern as ConvertItem, applied to the lunch time parameter, with a
            ' fresh V2.3 intermediate.
            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' Same guard as in ConvertItem: a Nothing dest is replaced with a new V2.0 CLunchTime
            ' before stage two, and the ByRef parameter hands that instance back to the caller.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Stage two fills the guaranteed non-null dest from d, and its result is returned.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(d, dest)
        End Function


        ''' <summary>
        ''' バージョン3.0の認証設定(時間外)パラメータクラスから、バージョン2.0の認証設定(時間外)パラメータクラスへコンバート
        ''' </summary>
        ''' <param name="source">バージョン3.0の認証設定(時間外)パラメータクラス</param>
        ''' <param name="dest">バージョン2.0の認証設定(時間外)パラメータクラス（Nothing指定時は新たにインスタンスを作成し返す）</param>
        ''' <returns>バージョン2.0の認証設定(時間外)パラメータクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The overtime parameter is converted to V2.3 first, with Nothing so a fresh
            ' intermediate is created.
            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Same guard again, so stage two never sees a Nothing COverTime target.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Return value comes from stage two, which receives d and the non-null dest.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(d, dest)
        End Function
    End Class
    #End Region
#End Region '認証設定

End Namespace
