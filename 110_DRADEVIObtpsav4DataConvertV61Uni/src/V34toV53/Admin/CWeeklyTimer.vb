' Converts a V34 weekly timer setting into the V53 one. ConvertItem copies the top-level enable
' flag and rebuilds the per-weekday list through ConvertList. It fills the lunch-break and
' overtime sub-settings through ConvertLunchTime and ConvertOverTime, then copies the fax and PC
' print permissions. The sub-converters fill an existing V53 object, or create one when given
' Nothing. No hour, minute or flag is range-checked.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device

Namespace V34toV53.Admin
Public Class CWeeklyTimer

#Region "Class Method"

    ''' <summary>
    ''' 変換メソッド
    ''' </summary>
    ''' <param name="source">Fromデータ</param>
    ''' <param name="dest">Toデータ</param>
    ''' <returns>Toデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

        ' A Nothing dest gets a new object, and the ByRef parameter hands it back to the caller as
        ' well as through the return value.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        ' Below, dest's current LunchTime and OverTime are passed ByRef as properties, so each
        ' sub-converter either fills the existing object or creates one, and the returned object
        ' is assigned back.
        With dest

            .IsEnable = source.IsEnable

            ' 曜日別時間設定
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' The weekday list is always replaced, never merged, so entries a reused dest held
                ' are dropped; a source with zero entries gives an empty V53 collection.
                .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Else
                ' For example a source of 3 settings gives a new collection of 3 settings, in the
                ' same order.
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' 昼休み自動解除設定
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            ' 残業モード時自動解除設定
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Relies on dest.Permission already existing; only its two print flags are set from
            ' the source.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' 変換メソッド(曜日別時間設定)
    ''' </summary>
    ''' <param name="source">Fromデータ</param>
    ''' <returns>Toデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim icount As Integer = 0
        ' A new collection is built on each call and filled by index from 0 to Count - 1; an empty
        ' source leaves the loop unrun.
        Dim totBox As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For icount = 0 To source.Count - 1

            ' Created inside the loop, so every list entry is a separate object.
            Dim item As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With item
                ' 有効無効フラグ
                .IsEnable = source(icount).IsEnable
                ' 曜日設定
                .Week = source(icount).Week

                ' ON時刻
                With .OnTime
                    ' The ON and OFF times are set field by field on the sub-objects of the new
                    ' setting, with no range check on hour or minute.
                    .Enable = source(icount).OnTime.Enable
                    .GmtDirection = source(icount).OnTime.GmtDirection
                    .Hour = source(icount).OnTime.Hour
                    .Minute = source(icount).OnTime.Minute
                End With

                ' OFF時刻
                With .OffTime
                    .Enable = source(icount).OffTime.Enable
                    .GmtDirection = source(icount).OffTime.GmtDirection
                    .Hour = source(icount).OffTime.Hour
                    .Minute = source(icount).OffTime.Minute
                End With
            End With

            totBox.Add(item)

        Next

        Return totBox

    End Function

    ''' <summary>
    ''' 変換メソッド(昼休み)
    ''' </summary>
    ''' <param name="source">Fromデータ</param>
    ''' <returns>Toデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' When the caller passes Nothing a new object is created; otherwise its fields are
        ' overwritten in place, so the object passed in is the one returned.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        With dest
            ' 有効無効
            .IsEnable = source.IsEnable

            ' ON時刻
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            ' OFF時刻
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' 変換メソッド(残業モード時)
    ''' </summary>
    ''' <param name="source">Fromデータ</param>
    ''' <returns>Toデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        ' The password and its enable flag move together, so the V53 object keeps both the value
        ' and whether it applies.
        With dest
            ' 有効無効
            .IsEnable = source.IsEnable
            ' パスワード
            .Password = source.Password
            ' パスワード有効無効
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function
#End Region
End Class
End Namespace
