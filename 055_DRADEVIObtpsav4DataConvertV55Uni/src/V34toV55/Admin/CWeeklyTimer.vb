' Copies the V34 weekly timer settings into the V55 model. ConvertItem copies the top-level switch
' and the print permissions, rebuilds the weekly list through ConvertList, and delegates LunchTime
' and OverTime to their own converters. It passes dest's current LunchTime and OverTime
' sub-objects, so they are updated in place or created when absent. ConvertItem, ConvertLunchTime
' and ConvertOverTime follow the same pattern: they take a ByRef dest, create it when it is
' Nothing, and return it.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V34toV55.Admin
    ''' <summary>
    ''' 手動管理者設定永続反映をコピーする
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' WeeklyTimer(管理者設定永続反映) ノードをコピーする。
        ''' </summary>
        ''' <param name="source">機器設定</param>
        ''' <param name="dest">情報蔵</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The weekly list is replaced by a new collection rather than merged, so entries
                ' dest held before are discarded. An empty source gives an empty list, the same
                ' result ConvertList would return.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The result is assigned back to .LunchTime, so a dest without a LunchTime
                ' receives the instance that ConvertLunchTime creates.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into the object dest already holds, so it must exist
                ' before this call.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' コレクションをコピーする
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim wts As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' One new V55 setting is built per source item, in index order; for example, seven
            ' source entries yield seven settings at the same positions.
            For i = 0 To source.Count - 1
                wts = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With wts
                    .IsEnable = source.Item(i).IsEnable
                    .Week = source.Item(i).Week

                    ' OnTime and OffTime are written field by field into the sub-objects the new
                    ' setting already carries.
                    With .OnTime
                        .Enable = source.Item(i).OnTime.Enable
                        .GmtDirection = source.Item(i).OnTime.GmtDirection
                        .Hour = source.Item(i).OnTime.Hour
                        .Minute = source.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(i).OffTime.Enable
                        .GmtDirection = source.Item(i).OffTime.GmtDirection
                        .Hour = source.Item(i).OffTime.Hour
                        .Minute = source.Item(i).OffTime.Minute
                    End With

                End With

                dest.Add(wts)
            Next

            Return dest
        End Function
        ''' <summary>
        ''' LunchTime(管理者設定永続反映) ノードをコピーする。
        ''' </summary>
        ''' <param name="source">機器設定</param>
        ''' <param name="dest">情報蔵</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' An existing LunchTime is overwritten in place; otherwise a new one is created and
            ' also handed back through ByRef.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            With dest
                .IsEnable = source.IsEnable

                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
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
        ''' OverTime(管理者設定永続反映) ノードをコピーする。
        ''' </summary>
        ''' <param name="source">機器設定</param>
        ''' <param name="dest">情報蔵</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            ' As in ConvertLunchTime, an existing OverTime is updated in place and a Nothing dest
            ' gets a new instance.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Password and IsPasswordEnable are copied unchanged and independently, so the V55
                ' values mirror the V34 pair exactly.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class

End Namespace
