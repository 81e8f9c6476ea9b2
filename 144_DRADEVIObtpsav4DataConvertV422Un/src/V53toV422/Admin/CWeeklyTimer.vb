' Converts a weekly timer setting from the V53 data objects into V422 objects, one field at a
' time. ConvertItem copies the top-level enable flag and the two permission flags itself. It
' passes the schedule list, the lunch-time window and the overtime block to ConvertList,
' ConvertLunchTime and ConvertOverTime, then stores what each returns on dest. The source and all
' of its nested members must be non-null, because each one is read without a check.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace V53toV422.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' When dest is Nothing, a new timer is created, and because dest is ByRef the caller's
        ''' variable is set to it as well. Otherwise dest is filled in place, and the same reference
        ''' is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Device.AdminSetting.Permanent.CWeeklyTimer) As Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable
                ' Both branches produce a new collection, so the result never shares the source
                ' list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current property is passed as the ByRef dest. An existing object is updated
                ' in place, or a new one is created when the property is Nothing, and the return
                ' value is then stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With


            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds one new item for each source entry, in the same order, so two entries become
        ''' items 0 and 1. An empty source runs the loop from 0 to -1 and returns an empty
        ''' collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0

            Dim dest As New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1

                Dim item As New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With item

                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' Hour, minute and GmtDirection are copied unchanged, with no time arithmetic
                    ' applied to them.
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

                dest.Add(item)

            Next

            Return dest

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As Device.AdminSetting.Permanent.Parameter.CLunchTime) As Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, the password and the password-enable flag unchanged, either into
        ''' dest or into a new object when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As Device.AdminSetting.Permanent.Parameter.COverTime) As Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New Device.AdminSetting.Permanent.Parameter.COverTime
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
