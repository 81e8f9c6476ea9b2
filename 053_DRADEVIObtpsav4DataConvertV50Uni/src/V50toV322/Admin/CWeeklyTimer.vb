' Converts a V50 weekly-timer admin setting into the V322 object model. ConvertItem fills a target
' that the caller passes in, or creates one. It hands the schedule list to ConvertList and the
' lunch and overtime parts to ConvertLunchTime and ConvertOverTime. Those two helpers follow the
' same pattern: they reuse the target they are given, or create one when it is Nothing. The
' schedule list is always rebuilt as a new collection. All other parts are written field by field
' into objects the target already holds.
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports ConvertedObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent
Imports ConvertedParameterObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter

Namespace V50toV322.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Fills dest, creating it when it is Nothing, and returns it. Because dest is ByRef, a caller
    ''' who passes a Nothing variable also gets the new object back through that variable. The
    ''' source and its nested parts are read without null checks.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObject.CWeeklyTimer, _
                                ByRef dest As ConvertedObjectV322.CWeeklyTimer) _
                                As ConvertedObjectV322.CWeeklyTimer
        If dest Is Nothing Then
            dest = New ConvertedObjectV322.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' Both branches assign a fresh collection, so any entries already in dest are
            ' discarded. An empty source simply skips ConvertList and yields an empty V322
            ' collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New ConvertedParameterObjectV322.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the current .LunchTime lets the helper update that object in place. If it is
            ' Nothing, the helper creates one, and the assignment stores whichever object it
            ' returns.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is updated field by field rather than replaced, so dest.Permission must
            ' already be non-null here, even on a freshly created dest.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V322 collection with one new setting per source entry, in the same index order.
    ''' Week and the OnTime/OffTime enable, GMT direction, hour and minute are copied one to one. A
    ''' source with 0 entries gives an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObject.Parameter.CWeeklyTimerSettingCollection _
                               ) As ConvertedParameterObjectV322.CWeeklyTimerSettingCollection
        Dim n As Integer = 0
        Dim item As ConvertedParameterObjectV322.CWeeklyTimerSetting
        Dim dest As New ConvertedParameterObjectV322.CWeeklyTimerSettingCollection

        For n = 0 To sourceList.Count - 1
            ' Creating a new item on each pass keeps the entries from sharing one object. OnTime
            ' and OffTime are written in place, so a new setting must already provide them.
            item = New ConvertedParameterObjectV322.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList.Item(n).IsEnable
                .Week = sourceList.Item(n).Week
                With .OnTime
                    .Enable = sourceList.Item(n).OnTime.Enable
                    .GmtDirection = sourceList.Item(n).OnTime.GmtDirection
                    .Hour = sourceList.Item(n).OnTime.Hour
                    .Minute = sourceList.Item(n).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(n).OffTime.Enable
                    .GmtDirection = sourceList.Item(n).OffTime.GmtDirection
                    .Hour = sourceList.Item(n).OffTime.Hour
                    .Minute = sourceList.Item(n).OffTime.Minute
                End With
            End With

            dest.Add(item)
        Next n

        Return dest
    End Function

    ''' <summary>
    ''' Uses the same reuse-or-create pattern as ConvertItem. The target's OnTime and OffTime are
    ''' written in place, so they must exist on whatever object is used.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObject.Parameter.CLunchTime _
                              , ByRef dest As ConvertedParameterObjectV322.CLunchTime _
                              ) As ConvertedParameterObjectV322.CLunchTime
        If dest Is Nothing Then
            dest = New ConvertedParameterObjectV322.CLunchTime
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
    ''' Copies the overtime enable flag, password and password-enable flag unchanged into the
    ''' existing or newly created target.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObject.Parameter.COverTime _
                              , ByRef dest As ConvertedParameterObjectV322.COverTime _
                              ) As ConvertedParameterObjectV322.COverTime
        If dest Is Nothing Then
            dest = New ConvertedParameterObjectV322.COverTime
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
