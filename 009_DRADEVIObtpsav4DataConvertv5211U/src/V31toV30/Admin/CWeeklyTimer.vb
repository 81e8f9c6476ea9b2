' Converts v3.1 weekly timer settings, their setting lists, and the lunch-time and overtime
' parameters to v3.0. Each method forwards its arguments unchanged to the same-named method of
' v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer and returns its result, so the
' conversion rules live there.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.Admin
''' <summary>
''' クラス名:CWeeklyTimer
''' 
''' Weeklyクラスのバージョン
''' 変更履歴	V31
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer
    ''' <summary>
    ''' ConvertItemメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is passed on ByRef, so if the library assigns a new object to it, the caller's
        ' variable receives that object as well.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' ConvertListメソッド
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' There is no dest argument here, so the converted v3.0 collection reaches the caller only
        ' through the return value.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
    End Function

#Region "OverTime"
    ''' <summary>
    ''' ConvertLunchTimeメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' This follows the same pass-through pattern as ConvertItem, with dest again shared ByRef
        ' with the library call.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function
    ''' <summary>
    ''' ConvertOverTimeメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        ' This is the same pass-through as ConvertLunchTime, for the overtime parameter.
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function
#End Region

End Class
End Namespace
