' Converts a V72 weekly-timer admin setting into its V53 counterpart by copying each value across.
' ConvertItem is the entry point: it fills a supplied or newly created V53 object, copies the
' enable flag and print permissions itself, and hands the day list to ConvertList, the lunch
' window to ConvertLunchTime and the overtime settings to ConvertOverTime. A destination passed by
' reference is filled in place when present and created when Nothing. In both cases that same
' object is also returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Namespace V72toV53.Admin

    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer,
                                           ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) _
                As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' When the caller passes Nothing, the new object is stored back through the ByRef
            ' parameter, so the caller's variable and the return value refer to the same instance.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a fresh empty V53 collection, and a non-empty one is
                ' rebuilt by ConvertList, so the destination never keeps entries from an earlier
                ' value.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is handed in so that an existing instance is filled in
                ' place; if it is Nothing, ConvertLunchTime creates one and the result is assigned
                ' back here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are copied, and this relies on the destination already
                ' holding a Permission object, since nothing here creates one.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With


            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection with one V53 setting per source entry in the same order, so
        ''' index i in the result matches index i in the source; a zero-count list returns an empty
        ''' collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                Dim dest As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                dest.IsEnable = sourceList(i).IsEnable
                dest.Week = sourceList(i).Week
                With dest
                    ' OnTime and OffTime are filled field by field into the objects the new
                    ' setting already holds, copying enable flag, GMT direction, hour and minute
                    ' with no range check.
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

        ''' <summary>
        ''' Copies the enable flag and the on and off times of the lunch window; like ConvertItem,
        ''' it fills dest in place or creates it when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime,
                                               ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password value is copied as it is, alongside the flag that says whether it
                ' is in force.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class


End Namespace
