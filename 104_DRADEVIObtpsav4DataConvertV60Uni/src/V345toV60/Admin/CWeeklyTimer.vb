' Copies a V345 weekly timer admin setting into the V60 object model, field by field. ConvertItem
' is the entry point: it fills a V60 object that the caller supplies or that it creates, and hands
' the per-day schedule list to ConvertList and the lunch and overtime blocks to ConvertLunchTime
' and ConvertOverTime. Each Item-style function takes dest ByRef, creates it when it is Nothing
' and returns that same instance, so callers can use either the return value or their updated
' variable. All values pass through unchanged, with no range or unit conversion.
Namespace V345toV60.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission must be
        ''' non-null, because each is read without a check. dest.Permission must also already exist,
        ''' since it is written into and never created here.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, the object created here is also what the caller's variable
            ' refers to after the call.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                '１．IsEnable
                .IsEnable = source.IsEnable

                '２．WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches replace any list dest already had with a new collection. An
                    ' empty source gives an empty V60 collection, and a source with three entries
                    ' gives three converted entries in the same order.
                    .WeeklyTimerSettingList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '３．LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '４．OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '５．Permission
                With .Permission
                    ' FaxPrint and PcPrint are copied into the Permission object that dest already
                    ' holds.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            ' This is the same instance that the caller's dest variable now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V60 collection with one newly created setting for each source entry,
        ''' keeping index order. An empty source returns an empty collection, and sourceList itself
        ''' must not be Nothing because Count is read directly.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim iCnt As Integer = 0
            Dim oConvertedList As New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destItem As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For iCnt = 0 To sourceList.Count - 1
                destItem = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList(iCnt).IsEnable
                    .Week = sourceList(iCnt).Week
                    ' OnTime and OffTime are written into the objects a new V60 setting already
                    ' holds, so they must be non-null on a fresh instance. Enable, GmtDirection,
                    ' Hour and Minute are copied without validation.
                    With .OnTime
                        .Enable = sourceList(iCnt).OnTime.Enable
                        .GmtDirection = sourceList(iCnt).OnTime.GmtDirection
                        .Hour = sourceList(iCnt).OnTime.Hour
                        .Minute = sourceList(iCnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(iCnt).OffTime.Enable
                        .GmtDirection = sourceList(iCnt).OffTime.GmtDirection
                        .Hour = sourceList(iCnt).OffTime.Hour
                        .Minute = sourceList(iCnt).OffTime.Minute
                    End With
                End With
                ' The V60 list holds new objects, not the source items.
                oConvertedList.Add(destItem)
            Next

            Return oConvertedList

        End Function

        ''' <summary>
        ''' When the caller passes a property such as dest.LunchTime as dest, Visual Basic passes a
        ''' copy and writes the ByRef value back to the property after the call. An existing
        ''' LunchTime object is therefore filled in place, and a missing one is created and stored
        ''' on the property.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The same four time fields as in ConvertList's on and off times are copied here.
                ' dest.OnTime and dest.OffTime must already exist.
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
        ''' Copies the overtime enable flag, the password and the password-enable flag as they are.
        ''' Like the other converters, it fills dest in place when given one and creates it
        ''' otherwise.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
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
