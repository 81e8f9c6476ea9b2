' Converts V53 weekly timer settings, the timer setting list, lunch time and overtime to V23 by
' chaining a V53-to-V30 converter and a V30-to-V23 converter. For the three single-object
' conversions, the V30 value is produced first. A dest of Nothing is then replaced with a new V23
' object, so the second stage always has a destination. The list conversion takes no destination,
' and no state is shared between calls.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.Admin

    ''' <summary>
    ''' 週間タイマーデータをV53->V23変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

#Region "週間タイマー"

        ''' <summary>
        ''' 週間タイマー 変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>週間タイマー 設定</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim oWeeklyTimerV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim oWeeklyTimerV23 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            ' This runs before dest is checked, so if this stage throws, the caller's dest is left
            ' untouched.
            oWeeklyTimerV30 = DataConvertV72.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' dest is ByRef, so allocating here also sets the caller's variable to the new V23
            ' timer, even though the method's result comes from the next call.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' By this point dest is never Nothing when it reaches the second stage.
            oWeeklyTimerV23 = DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(oWeeklyTimerV30, dest)

            Return oWeeklyTimerV23

        End Function


        ''' <summary>
        ''' 週間タイマー設定 のコレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim oWeeklyTimerListV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim oWeeklyTimerListV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' There is no destination parameter; the V30 list produced here is only input to the
            ' V30-to-V23 list conversion.
            oWeeklyTimerListV30 = DataConvertV72.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            oWeeklyTimerListV23 = DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(oWeeklyTimerListV30)

            Return oWeeklyTimerListV23

        End Function


        ''' <summary>
        ''' ランチタイム 変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>週間タイマー 設定</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim ocLunchTimeV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim oLunchTimeListV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ocLunchTimeV30 = DataConvertV72.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            ' Same allocate-if-missing rule as ConvertItem: a caller passing Nothing gets a new
            ' V23 lunch time assigned back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' The value returned is the second stage's result, with the V23 dest supplied.
            oLunchTimeListV23 = DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(ocLunchTimeV30, dest)

            Return oLunchTimeListV23

        End Function


        ''' <summary>
        ''' 残業時間 変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>週間タイマー 設定</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim ocOverTimeV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim ocOverTimeListV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            ocOverTimeV30 = DataConvertV72.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            ' Overtime follows the same pattern: convert to V30 first, then make sure dest exists.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' The last stage converts the V30 overtime with dest as its destination, and its
            ' result is returned.
            ocOverTimeListV23 = DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(ocOverTimeV30, dest)

            Return ocOverTimeListV23

        End Function


#End Region

    End Class

End Namespace
