' Converts V4.0.1 administrator settings to V4.2 for two areas: network IP filtering and the
' permanent weekly timer. Each method passes its arguments unchanged to the same-named method of
' the matching class under DataConvertV42.UnityToUnity.V401toV42.Admin and returns that result, so
' any conversion rule lives there. ConvertItem-style methods take a ByRef destination that the
' delegate may fill or replace, while ConvertList takes only the source. Types are written with
' their full DataObjectV401 or DataObjectV42 path, so the one import does not decide which version
' a name resolves to.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting
Namespace V401toV42.Admin

    ''' <summary>
    '''	IPFiltering情報クラス のバージョン変換用クラス V4.2  
    '''</summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>アップデート処理をコンバートする
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As DataObjectV42.Device.AdminSetting.Network.CIPFiltering) As DataObjectV42.Device.AdminSetting.Network.CIPFiltering

            ' dest is ByRef, so if the delegate replaces it, the caller's variable also refers to
            ' the new filtering object; the same object is returned.
            Return DataConvertV42.UnityToUnity.V401toV42.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>リストをコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The V4.0.1 address-range parameter goes in whole and a V4.2 range object comes back;
            ' no per-item work is done here.
            Return DataConvertV42.UnityToUnity.V401toV42.Admin.CIPFiltering.ConvertList(sourceList)

        End Function

    End Class

    ''' <summary>
    '''	WEEKLY_TIMER情報クラス のバージョン変換用クラス V4.2  
    '''</summary>
    Public Class CWeeklyTimer

        ''' <summary>ConvertItem
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer

            ' This converts the weekly timer as a whole; the lunch-time and over-time parts have
            ' their own methods in this class.
            Return DataConvertV42.UnityToUnity.V401toV42.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>リストをコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The whole timer-setting collection goes in, and the delegate's V4.2 collection is
            ' returned.
            Return DataConvertV42.UnityToUnity.V401toV42.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        ''' <summary>ランチタイムのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This is the lunch-time part of the timer; dest is ByRef with the same rules as
            ' ConvertItem.
            Return DataConvertV42.UnityToUnity.V401toV42.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>例外モードのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime

            ' This is the over-time (exception mode) part; the delegate's result is returned
            ' unchanged.
            Return DataConvertV42.UnityToUnity.V401toV42.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class

End Namespace
