' Copies a V72 weekly timer administration setting into its V55 counterpart, field by field, with
' no value changed. ConvertItem is the entry point and fills the caller's destination. It builds
' the schedule list through ConvertList. It hands the existing lunch-time and overtime sub-objects
' to ConvertLunchTime and ConvertOverTime, which update them in place or create them when absent.
' Each helper reads a V72 object and returns the V55 object it wrote.
Namespace V72toV55.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, a caller that passes Nothing gets the new object back through
        ''' both the argument and the return value. The source, its WeeklyTimerSettingList and its
        ''' Permission must be non-Nothing, since they are read without checks.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list yields a fresh empty V55 collection, and a non-empty one
                ' goes through ConvertList, which also builds a new collection. Either way, any
                ' list already on dest is replaced rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the current .LunchTime ByRef lets the helper reuse it when it exists. If
                ' it is Nothing, the helper creates one and the returned object is stored back on
                ' dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '運用中　出力許可/不許可
                '出力機能管理 V12.51.01以降 運用中に出力機能許可/不許可を追加
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            ' Entries are copied in index order, so the result has the same count and order as the
            ' source; for example, three source entries give three V55 entries at indexes 0 to 2.
            For i = 0 To sourceList.Count - 1
                Dim dest As New v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                dest.IsEnable = sourceList(i).IsEnable
                dest.Week = sourceList(i).Week

                With dest
                    ' Each entry's on and off times are copied as enable flag, GMT direction, hour
                    ' and minute, with no range check or time-zone adjustment.
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With

                destList.Add(dest)
            Next
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' An existing V55 lunch time is overwritten field by field, otherwise a new one is
            ' made. Its OnTime and OffTime are written in place, so they must already exist on
            ' dest.
            If dest Is Nothing Then
                dest = New v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                ' The enable flag, password and password flag are carried over exactly as stored
                ' in the V72 object.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
