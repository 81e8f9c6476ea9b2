' Copies a V54 device's weekly on/off timer admin settings into the matching V611 object.
' ConvertItem is the entry point. It fills or creates the destination, builds the per-day setting
' list through ConvertList, and passes the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime. Each ByRef converter fills an object the caller already holds and creates one
' only when it is Nothing. Converting into an existing V611 object therefore keeps every member
' these methods do not assign.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter

Namespace V54toV611.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Returns the same object it leaves in dest, so a caller passing Nothing gets the new
        ''' object through both the return value and the ByRef argument.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list gives a new, empty V611 collection. The source list itself
                ' must not be Nothing, because Count is read without a check.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime and OverTime objects are passed in so they are filled in
                ' place when present. The returned object is assigned back, which covers the case
                ' where one had to be created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into rather than replaced, so dest must already hold a
                ' Permission object. Only the fax-print and PC-print permissions are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection with one new V611 setting per source entry, in the same order.
        ''' For example, three source entries at indices 0 to 2 give a three-entry result whose
        ''' first element came from index 0.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim count As Integer = 0
            Dim response As New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim counter As Integer = 0

            For count = counter To sourceList.Count - 1
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With dest
                    .IsEnable = sourceList(count).IsEnable
                    .Week = sourceList(count).Week
                    ' OnTime and OffTime are filled in place, so the new setting's constructor
                    ' must supply them. Each time keeps its enable flag, GMT direction, hour and
                    ' minute unchanged.
                    With .OnTime
                        .Enable = sourceList(count).OnTime.Enable
                        .GmtDirection = sourceList(count).OnTime.GmtDirection
                        .Hour = sourceList(count).OnTime.Hour
                        .Minute = sourceList(count).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(count).OffTime.Enable
                        .GmtDirection = sourceList(count).OffTime.GmtDirection
                        .Hour = sourceList(count).OffTime.Hour
                        .Minute = sourceList(count).OffTime.Minute
                    End With
                End With
                response.Add(dest)
            Next

            Return response
        End Function

        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' The overtime password and its enable flags are copied exactly as stored, with no change
        ''' of form.
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest

        End Function


    End Class

End Namespace
