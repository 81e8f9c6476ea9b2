' Converts weekly power timer settings from V62 to V63. ConvertItem copies the enable flag and
' passes the schedule list to ConvertList. It passes the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime and fills the print permissions in place. ConvertLunchTime
' and ConvertOverTime work like ConvertItem: they fill an existing object, or create one when it
' is Nothing.
Imports System.Runtime.Serialization.Formatters.Binary

Namespace V62toV63.Admin
    ''' <summary>
    ''' Copies the weekly power timer settings from the V62 object model into the V63 one, field by
    ''' field.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef. If the caller passes Nothing, a new V63 timer is created, returned, and
        ''' also handed back through the argument. Sub-objects that dest already holds are filled in
        ''' place, but the schedule list is always replaced.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer

            If (dest Is Nothing) Then
                dest = New DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches leave a new collection, because ConvertList also returns a new
                ' empty one for an empty source; dest's earlier list is never kept.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed ByRef, so its object is filled in place when
                ' present or created when Nothing, and the result is stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into the object dest already holds; it is not created
                ' here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds one new V63 entry per source entry, keeping order and count. Week, hours, minutes
        ''' and GmtDirection are copied unchanged, with no time zone shift.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim CountItem As Integer = 0
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' An empty source gives an upper bound of -1, so the loop does not run and an empty
            ' collection is returned.
            For CountItem = 0 To sourceList.Count - 1
                ' Declared with New inside the loop, so each pass adds a separate object rather
                ' than the same one again.
                Dim destItem As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList(CountItem).IsEnable
                    .Week = sourceList(CountItem).Week
                    With .OnTime
                        .Enable = sourceList(CountItem).OnTime.Enable
                        .GmtDirection = sourceList(CountItem).OnTime.GmtDirection
                        .Hour = sourceList(CountItem).OnTime.Hour
                        .Minute = sourceList(CountItem).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(CountItem).OffTime.Enable
                        .GmtDirection = sourceList(CountItem).OffTime.GmtDirection
                        .Hour = sourceList(CountItem).OffTime.Hour
                        .Minute = sourceList(CountItem).OffTime.Minute
                    End With
                End With
                destList.Add(destItem)
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, with the lunch break's enable flag and
        ''' its on and off times copied unchanged, and returns it. A newly created object also
        ''' reaches the caller's variable.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If (dest Is Nothing) Then
                dest = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Copies the overtime enable flag, password and password-enable flag onto dest, creating
        ''' dest when it is Nothing. The password is copied as it is, with no conversion.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime

            If (dest Is Nothing) Then
                dest = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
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
