' Copies weekly timer settings from the V422 data objects into the V67 ones. ConvertItem is the
' entry point: it sets the destination's enable flag, hands the schedule list to ConvertList, the
' lunch-time block to ConvertLunchTime and the overtime block to ConvertOverTime, then copies the
' two print permission flags itself. Each method that takes a ByRef dest reuses the caller's
' object when one is given and creates a new one only when it is Nothing, so the caller's variable
' and the return value end up as the same reference. Source sub-objects are read without null
' checks, so the source must be fully populated.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV67

Namespace V422toV67.Admin
Public Class CWeeklyTimer
    '***********************************************************************
    ''' <summary>
    ''' 項目を変換する
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    '***********************************************************************
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer _
                                        ) As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim wTyp As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
        ' A Nothing dest is replaced with a new object, and because dest is ByRef the caller's
        ' variable receives that object too.
        If dest Is Nothing Then dest = New DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
        wTyp = dest
        With wTyp
            .IsEnable = source.IsEnable
            ' Both branches install a newly built collection, so any list dest held before is
            ' discarded rather than merged. An empty source list gives an empty new collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the destination's own LunchTime and OverTime lets each helper fill the
            ' existing sub-object in place, or create one when it is Nothing, before the result is
            ' stored back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is written into directly, so dest.Permission must already exist; the
            ' create-when-Nothing fallback used by the helpers does not cover it.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    '***********************************************************************
    ''' <summary>
    ''' 項目を変換する
    ''' </summary>
    ''' <param name="sourceList">リストの旧データ</param>
    ''' <returns>リストの新データ</returns>
    '***********************************************************************
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


        Dim ctr As Integer = 0
        Dim wTyp As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim item As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' The loop walks the source by index from 0 to Count - 1, so the new list keeps the same
        ' order and length; a count of zero skips the loop.
        For ctr = 0 To sourceList.Count - 1
            ' A fresh item for each entry keeps the new list from sharing objects with the old
            ' one. Its OnTime and OffTime are written into without being created here, so they
            ' must already exist on a newly constructed item.
            item = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList(ctr).IsEnable
                .Week = sourceList(ctr).Week

                With .OnTime
                    .Enable = sourceList(ctr).OnTime.Enable
                    .GmtDirection = sourceList(ctr).OnTime.GmtDirection
                    .Hour = sourceList(ctr).OnTime.Hour
                    .Minute = sourceList(ctr).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(ctr).OffTime.Enable
                    .GmtDirection = sourceList(ctr).OffTime.GmtDirection
                    .Hour = sourceList(ctr).OffTime.Hour
                    .Minute = sourceList(ctr).OffTime.Minute
                End With
            End With
            wTyp.Add(item)
        Next
        Return wTyp
    End Function

    '***********************************************************************
    ''' <summary>
    ''' 項目を変換する
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    '***********************************************************************
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                        ) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Uses the same reuse-or-create rule as ConvertItem. The on and off times are copied field
        ' by field, including the GMT direction, with no range check on the hour or minute.
        If dest Is Nothing Then dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    '***********************************************************************
    ''' <summary>
    ''' 項目を変換する
    ''' </summary>
    ''' <param name="source">旧データ</param>
    ''' <param name="dest">新データ</param>
    ''' <returns>新データ</returns>
    '***********************************************************************
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime _
                                        ) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime
        ' The password and its enable flag are copied as they are, with no transformation.
        If dest Is Nothing Then dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
