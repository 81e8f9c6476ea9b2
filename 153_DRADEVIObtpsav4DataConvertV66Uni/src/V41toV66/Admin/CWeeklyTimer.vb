' Converts a V41 weekly timer setting into the V66 form by copying values field by field.
' ConvertItem is the entry point. It fills a caller-supplied V66 object, or creates one, and hands
' the per-day entries to ConvertList and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime. Those two helpers take the existing V66 sub-object by reference and fill it in
' place, creating it only when it is Nothing. The entry list, by contrast, is always rebuilt as a
' new collection. No value is transformed; every copied field keeps its V41 value.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V41toV66.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Returns the filled object and, through ByRef, also leaves the caller's variable pointing
        ''' at it, so passing Nothing hands back the new object both ways. source and its list and
        ''' sub-objects are read without checks, so they must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(source As V41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V66.Device.AdminSetting.Permanent.CWeeklyTimer) As V66.Device.AdminSetting.Permanent.CWeeklyTimer
            'Destキャッシュがない場合はCollectionは生成されていないものとする。
            If dest Is Nothing Then
                dest = New V66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If


            With dest
                .IsEnable = source.IsEnable
                ' Whatever list dest held before is replaced, not merged; an empty source gives an
                ' empty V66 collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the current sub-object lets the helper update it in place, and the
                ' result is assigned back, so a Nothing sub-object is replaced by a new one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only the members of Permission are written, so dest.Permission must already hold
                ' an object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(sourceList As V41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim tmp As New V66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim dest As V66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Creates one new V66 entry per source entry, in the same order: three source entries
            ' give a three-entry collection whose indexes 0 to 2 match. A source count of zero
            ' skips the loop and returns an empty collection.
            For i = 0 To sourceList.Count - 1
                dest = New V66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                'チェンジログNo.42
                With dest
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    'チェンジログNo.50
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    'チェンジログNo.52
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With
                tmp.Add(dest)
            Next
            Return tmp
        End Function

        Public Shared Function ConvertLunchTime(source As V41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New V66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            'チェンジログNo.42
            With dest
                .IsEnable = source.IsEnable
                'チェンジログNo.53
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'チェンジログNo.54
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertOverTime(source As V41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V66.Device.AdminSetting.Permanent.Parameter.COverTime) As V66.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New V66.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            'チェンジログNo.42
            'チェンジログNo.55
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied exactly as stored in the V41 object, with no conversion.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
