' Forwards the V23 to V30 conversion of the weekly timer setting to the same-named class in the
' DataConvertV30 library. It covers the timer as a whole, its setting collection, its lunch time
' and its overtime. No state is kept here. Each method is a single call whose arguments, including
' the ByRef destinations, are passed through unchanged. Because every part has its own public
' method, a part can be converted without going through the whole timer.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace V23toV30.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' CWeeklyTimerオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                 ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

        ' This is the whole-timer conversion. Whether dest is filled in or replaced is decided by
        ' the library, and because dest is ByRef, a replacement reaches the caller.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' CWeeklyTimerSettingコレクションオブジェクト変換
    ''' </summary>
    ''' <param name="source">CWeeklyTimerSettingCollection</param>
    ''' <returns>変換したCWeeklyTimerSettingCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The collection form takes only the source, so the converted V30 collection is available
        ' only through the return value.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
    End Function

    ''' <summary>
    ''' CLunchTimeオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">CLunchTime</param>
    ''' <param name="dest">変換後のCLunchTimeオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                      ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Lunch time is converted apart from the timer. dest is ByRef, so after the call read the
        ' return value or the caller's own variable, not a reference taken before the call.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    ''' <summary>
    ''' COverTimeオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">COverTime</param>
    ''' <param name="dest">変換後のCOverTimeオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                      ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Overtime follows the same pattern as lunch time. The V23 and V30 COverTime types are
        ' kept apart by writing out their full namespaces.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function
End Class
End Namespace
