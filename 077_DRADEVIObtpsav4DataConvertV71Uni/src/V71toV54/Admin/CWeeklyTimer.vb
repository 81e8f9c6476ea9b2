' Converts the weekly power timer settings from V71 to V54. ConvertItem is the entry point: it
' sets the enable flag and swaps in a freshly built schedule list from ConvertList. It then passes
' the destination's existing lunch-time and overtime objects to ConvertLunchTime and
' ConvertOverTime, which fill them in place or create them when they are Nothing. Of the
' permission settings only FaxPrint and PcPrint are carried over; other Permission members are not
' touched.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace V71toV54.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim destclass As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim destLunchTime As CLunchTime
            Dim destOverTime As COverTime
            Dim destPermission As CPermission

            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            destclass = dest
            destclass.IsEnable = source.IsEnable
            ' The schedule list is always replaced, never merged, so any settings already in a
            ' passed-in dest are dropped.
            If source.WeeklyTimerSettingList.Count = 0 Then
                destclass.WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
            Else
                destclass.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the property ByRef lets the helper create the object when it is Nothing. VB
            ' writes the ByRef value back to the property, and the returned reference is then
            ' assigned once more.
            destclass.LunchTime = ConvertLunchTime(source.LunchTime, destclass.LunchTime)
            destclass.OverTime = ConvertOverTime(source.OverTime, destclass.OverTime)
            destPermission = destclass.Permission
            destPermission.FaxPrint = source.Permission.FaxPrint
            destPermission.PcPrint = source.Permission.PcPrint
            ' Clearing the locals only drops these references; dest still holds the objects.
            destPermission = Nothing
            destclass = Nothing
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As CWeeklyTimerSettingCollection
            Dim destclass As CWeeklyTimerSetting

            destList = New CWeeklyTimerSettingCollection

            ' Each source entry becomes a new CWeeklyTimerSetting appended in the same position.
            ' For example, a three-entry source yields three entries at indexes 0 to 2, each with
            ' Week and the on and off times (enable, GMT direction, hour, minute) copied
            ' unchanged.
            For i = 0 To sourceList.Count - 1

                destclass = New CWeeklyTimerSetting
                With destclass
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With

                End With
                destList.Add(destclass)


            Next

            Return destList

        End Function

        ''' <summary>
        ''' Fills dest in place, creating it if the caller passed Nothing, and returns that same
        ''' reference; the on and off times copy the same four fields as each weekly entry.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            Dim destclass As CLunchTime

            If dest Is Nothing Then
                dest = New CLunchTime
            End If

            destclass = dest

            With destclass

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

            destclass = Nothing
            Return dest
        End Function

        ''' <summary>
        ''' Copies the overtime enable flag, password and password-enable flag into dest, which is
        ''' created when Nothing; no other member of dest is set here.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            Dim destclass As COverTime

            If dest Is Nothing Then
                dest = New COverTime
            End If

            destclass = dest
            destclass.IsEnable = source.IsEnable
            destclass.Password = source.Password
            destclass.IsPasswordEnable = source.IsPasswordEnable
            destclass = Nothing

            Return dest

        End Function


    End Class


End Namespace
