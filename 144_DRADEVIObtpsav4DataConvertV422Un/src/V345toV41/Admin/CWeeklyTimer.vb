' Converts V345 weekly-timer settings to V41: the whole timer item, its setting collection, and
' the lunch-time and overtime parameters. Every method forwards to the same-named CWeeklyTimer
' method in the DataConvertV41 UnityToUnity V345toV41 Admin namespace. Each returns that result
' without change, so the conversion rules live in the target.
Namespace V345toV41.Admin
    ''' <summary>
    ''' A stateless holder of shared methods; nothing here has to be called before anything else.
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' WeeklyTimer設定を変換する
        ''' </summary>
        ''' <param name="source">WeeklyTimer設定アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef. If the target also takes it by reference and replaces it, the
            ' caller's variable sees the new object.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' WeeklyTimer設定リストを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換したリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The setting collection is converted on its own, with no destination, so callers
            ' receive a separate V41 collection.
            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        ''' <summary>
        ''' 昼休み設定を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch-time and overtime parameters each have their own typed entry point, with the
            ' same ByRef dest pattern as ConvertItem.
            ConvertLunchTime = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' 時間外設定を変換する
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換したアイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

            ' A V345 COverTime can bind only to this method.
            ConvertOverTime = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function
    End Class

End Namespace
