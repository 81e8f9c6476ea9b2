' Passes V42-to-V20 weekly-timer conversions, including lunch-time and overtime settings, to the
' same-named class in the DataConvertV42 library. Each method adds no logic and returns the
' forwarded result unchanged. Every call is written with the full namespace so that it reaches the
' V42 library's class instead of this one.
Namespace V42toV20.Admin
    ''' <summary>
    ''' 管理者機能：WeeklyTimer
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 個別変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The whole weekly-timer object is converted by the V42 library, which also decides
            ' what happens when dest is Nothing.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 個別設定調整
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds the V20 timer-setting collection from the V42 collection using the V42
            ' library's logic alone.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        ''' <summary>
        ''' ランチタイム時間設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch-time settings are converted on their own through the V42 library, with dest
            ' forwarded as given.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' 残業時間設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime settings are converted on their own through the V42 library, with dest
            ' forwarded as given.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV20.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class

End Namespace
