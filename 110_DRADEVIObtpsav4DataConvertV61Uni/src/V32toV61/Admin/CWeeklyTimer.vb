' Converts a weekly timer admin setting from the V3.2 data object model to the V6.1 one by copying
' field values across. ConvertItem is the entry point: it fills or creates the V6.1 timer and
' hands the per-day list to ConvertList. It hands the lunch and overtime parts to ConvertLunchTime
' and ConvertOverTime, then copies the print permissions itself. Each helper that takes a dest
' creates its V6.1 target when handed Nothing and returns the object it filled. Callers can
' therefore pass an existing target or simply take the result.
Namespace V32toV61.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 建設変換クラス
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Passing Nothing creates a fresh V6.1 timer. Because dest is ByRef, the caller's
            ' variable also receives that object, and the same object is returned.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a new empty collection instead of a call to
                ' ConvertList. In both branches the list already on dest is replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The nested object dest already holds is passed in, so it is filled in place when
                ' present and created when Nothing. The result is assigned back, so in both cases
                ' dest ends up holding the converted part.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only FaxPrint and PcPrint are copied, and they are written into the Permission
                ' object dest already holds; no new one is created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' List情報部の変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new V6.1 collection with one setting per source entry, in source order, so
            ' index i of the result matches index i of the source. For example, a source with 3
            ' entries runs the loop for i = 0, 1, 2 and adds 3 settings; an empty source gives an
            ' empty collection.
            Dim i As Integer = 0
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim weeklySetting As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To source.Count - 1
                ' A fresh setting is created on each pass, so every added entry is a separate
                ' object.
                weeklySetting = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With weeklySetting
                    .IsEnable = source.Item(i).IsEnable
                    .Week = source.Item(i).Week

                    ' OnTime and OffTime are filled field by field (Enable, GmtDirection, Hour,
                    ' Minute) on the objects the new setting already holds. Values are copied as
                    ' they are, with no range check or time zone adjustment.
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
                dest.Add(weeklySetting)
            Next
            Return dest
        End Function
        ''' <summary>
        ''' LunchTime部の変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same pattern as ConvertItem: creates the target when Nothing, then copies IsEnable
            ' and the on/off times into the OnTime and OffTime objects the target already holds.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' OverTime部の変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換後データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Copies the enable flag, the password and the password enable flag unchanged,
            ' creating the target first when it is Nothing.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function


    End Class
End Namespace
