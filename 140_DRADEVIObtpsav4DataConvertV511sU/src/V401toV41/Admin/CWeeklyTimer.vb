' Converts weekly timer settings from V401 to V41 data objects, both the whole timer and its
' parameter objects. Every method hands its arguments to the same-named method of
' DataConvertV41.UnityToUnity.V401toV41.Admin.CWeeklyTimer and returns that result untouched. The
' conversion logic is therefore in the delegate, and these methods can be used independently and
' in any order.
Namespace V401toV41.Admin
''' <summary>
''' Class Name : CWeeklyTimer
''' Class Outline : CWeeklyTimer情報変換クラス
''' Create Date : 20090324
''' Update Date : 
''' </summary>
Public Class CWeeklyTimer

#Region "CWeeklyTimer Item"

    ''' <summary>
    ''' CWeeklyTimerの情報を変換する。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                      ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) _
                               As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Whole-timer conversion: source and dest are passed on unaltered, and the delegate's
        ' return value is assigned to the function name as the result.
        ConvertItem = DataConvertV41.UnityToUnity.V401toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)

    End Function

#End Region

#Region "CWeeklyTimerSetting Collection"

    ''' <summary>
    ''' 週間タイマー設定配列を変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                        As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The delegate converts the settings collection as one unit; no loop over its elements
        ' runs in this class. Only the source collection is supplied.
        ConvertList = DataConvertV41.UnityToUnity.V401toV41.Admin.CWeeklyTimer.ConvertList(sourceList)

    End Function

#End Region

#Region "CLunchTime Item"

    ''' <summary>
    ''' ランチタイムの情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>ランチタイム</returns>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                      ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                               As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Lunch-time parameters can be converted by themselves, with dest taken by reference as in
        ' the other item converters here.
        ConvertLunchTime = DataConvertV41.UnityToUnity.V401toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

    End Function

#End Region

#Region "COverTime Item"

    ''' <summary>
    ''' 残業タイマーの情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>残業タイマー</returns>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                      ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) _
                               As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

        ' The overtime parameter is forwarded with source and dest in the same way, and the
        ' delegate's result is returned.
        ConvertOverTime = DataConvertV41.UnityToUnity.V401toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

    End Function

#End Region

End Class
End Namespace
