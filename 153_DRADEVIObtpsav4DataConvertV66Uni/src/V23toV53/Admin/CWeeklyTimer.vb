' Converts the weekly timer setting, its setting collection, its lunch time and its overtime from
' V23 to V53. Each method runs two library conversions in a fixed order. First comes V23 to V30
' through DataConvertV30, whose result is held in a local V30 variable. Then comes V30 to V53
' through DataConvertV66. The second stage cannot run first, because it accepts only V30 objects.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin

Namespace V23toV53.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' CWeeklyTimerオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

        Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Passing a typed Nothing as dest binds the call to the CWeeklyTimer form. Being an
        ' expression, it sends a temporary to the ByRef parameter, so the V30 result is taken only
        ' from the return value.
        sourceV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer))
        ' The caller's ByRef dest is handed to the V53 stage, so a replacement made there reaches
        ' the caller.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(sourceV30, dest)
    End Function
    ''' <summary>
    ''' CWeeklyTimerSettingコレクションオブジェクト変換
    ''' </summary>
    ''' <param name="source">CWeeklyTimerSettingCollection</param>
    ''' <returns>変換したCWeeklyTimerSettingCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The collection conversions take no destination in either stage. The V30 collection
        ' returned here is the only input to the next step.
        sourceV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

        ' The V53 collection is returned as the second stage produces it.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(sourceV30)

    End Function
    ''' <summary>
    ''' CLunchTimeオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">CLunchTime</param>
    ''' <param name="dest">変換後のCLunchTimeオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Lunch time is converted apart from the timer, using the same two stages. The typed
        ' Nothing keeps the V23 to V30 stage from writing to any of the caller's variables.
        sourceV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime))

        ' Only this V30 to V53 stage receives the caller's dest.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(sourceV30, dest)
    End Function

    ''' <summary>
    ''' COverTimeオブジェクト変換処理
    ''' </summary>
    ''' <param name="source">COverTime</param>
    ''' <param name="dest">変換後のCOverTimeオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Overtime repeats the lunch time steps, using the COverTime type of each version.
        sourceV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime))

        ' The V53 overtime comes from the second stage. It is also visible through dest if that
        ' stage replaces it.
        Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(sourceV30, dest)
    End Function
End Class
End Namespace
