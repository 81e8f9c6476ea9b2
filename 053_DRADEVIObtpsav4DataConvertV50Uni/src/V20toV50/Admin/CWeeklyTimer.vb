' Converts weekly timer settings from 2.0 to 5.0: the timer itself, its list of weekly settings,
' and the lunch-time and overtime parameters. Every method runs its value through the same-named
' 2.0-to-2.3, 2.3-to-3.0 and 3.0-to-5.0 converters in that order. Each stage's return value feeds
' the next stage. Where there is a caller's destination, it reaches only the final stage, and
' ConvertList takes no destination at all. No state is shared between methods, so they can be
' called separately or in any order.
Option Strict On
Option Explicit On
Imports Microsoft.VisualBasic
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV50.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' WeeklyTimer Information
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後に使用するプロパティ</param>
        ''' <returns>変換後WeeklyTimerInformation</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            '2.0から2.3へ変換
            Dim dataV23 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The 2.3 stage is given Nothing as its destination, and the local then holds whatever
            ' that stage returns.
            dataV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, dataV23)
            '2.3から3.0へ変換
            Dim dataV30 As New DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Unlike the 2.3 step, this stage is given a newly constructed 3.0 timer as its
            ' destination instead of Nothing. The local is then set to the object the stage
            ' returns.
            dataV30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(dataV23, dataV30)
            '3.0から5.0へ変換
            Dim dataV50 As New DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The caller's ByRef dest goes only to this last stage. The 5.0 timer it returns, held
            ' in dataV50, is the method's result.
            dataV50 = DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(dataV30, dest)

            Return dataV50
        End Function
        ''' <summary>
        ''' WeeklyTimer Setting 変換
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <returns>変換後 WeeklyTimerSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                           As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            '2.0から2.3へ変換
            Dim dataV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            '2.3から3.0へ変換
            Dim dataV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(dataV23)
            '3.0から5.0へ変換
            Return DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(dataV30)

        End Function
        ''' <summary>
        ''' LunchTime Information 変換
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後に使用するプロパティ</param>
        ''' <returns>変換後 LunchTime Information</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            '2.0から2.3へ変換
            Dim dataV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' Lunch-time conversion follows the same three steps. The first two stages get Nothing
            ' destinations, and each local is replaced by that stage's return value.
            dataV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, dataV23)
            '2.3から3.0へ変換
            Dim dataV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            dataV30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(dataV23, dataV30)
            '3.0から5.0へ変換
            Dim dataV40 As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The 5.0 result is kept in a local named dataV40 although its type is the 5.0
            ' CLunchTime. Only this final stage sees the caller's dest.
            dataV40 = DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(dataV30, dest)

            Return dataV40
        End Function
        ''' <summary>
        ''' OverTime Information 変換
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後に使用するプロパティ</param>
        ''' <returns>変換後 OVerTime Imformation</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            '2.0から2.3へ変換
            Dim dataV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' Overtime conversion mirrors ConvertLunchTime step for step, using each stage's
            ' overtime converter instead.
            dataV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, dataV23)
            '2.3から3.0へ変換
            Dim dataV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            dataV30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(dataV23, dataV30)
            '3.0から5.0へ変換
            Dim dataV50 As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The caller's dest reaches only this 3.0-to-5.0 stage. A Nothing source is passed
            ' down the chain without any check, so its handling rests with the called converters.
            dataV50 = DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(dataV30, dest)

            Return dataV50
        End Function
    End Class
End Namespace
