' Converts weekly timer administration settings from the v4.2.1 data objects to the v5.3 data
' objects. ConvertItem is the entry point: it fills a destination object, creating one when the
' caller passes Nothing, and builds the schedule collection through ConvertList. It hands the
' lunch-time and overtime sub-objects to ConvertLunchTime and ConvertOverTime, which follow the
' same fill-or-create pattern. Every value is copied field by field with no range checks or
' conversions, so whatever the source holds reaches the result unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent

Namespace V421toV53.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Fucntion to convert CWeeklyTimer object version v4.2.1 to version v5.3
        ''' </summary>
        ''' <param name="source">CWeeklyTimer object (v4.2.1)</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing the new object is also written back
            ' into the caller's variable. An existing dest is filled in place and keeps any
            ' members this method does not set.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Convert Collection
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' source.WeeklyTimerSettingList must not be Nothing, because Count is read
                    ' unconditionally. Both branches replace the destination list with a new
                    ' collection, so entries already in dest are dropped; an empty source gives an
                    ' empty collection.
                    .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current sub-object is passed ByRef and the return value is assigned back. So
                ' .LunchTime ends up holding the converted object whether it was filled in place
                ' or newly created because it was Nothing; .OverTime on the next line works the
                ' same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Properties CPermission
                With .Permission
                    ' Only FaxPrint and PcPrint are copied, into the Permission object dest
                    ' already holds rather than a new one.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With ' Permission
            End With 'Weekly timer

            ' Returns the same instance the caller's dest variable now refers to.
            Return dest

        End Function 'ConvertItem

        ''' <summary>
        ''' Builds a brand-new v5.3 collection with one new setting per source entry, in the same
        ''' order. For example, a source with two entries yields a two-entry list whose first
        ''' element carries the first entry's Week, on time and off time. The loop runs 0 To Count -
        ''' 1, so an empty source produces an empty list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                          ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0 ' Index of 3 List collection
            Dim item As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            Dim destList As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                ' Create collection
                item = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime each copy the enable flag, GmtDirection, hour and minute
                    ' verbatim, with no validation or adjustment of the values.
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
                    End With ' OffTime
                End With ' Collection Time

                ' Add collection
                destList.Add(item)
            Next

            Return destList

        End Function 'ConvertList

        ''' <summary>
        ''' Function to convert CLunchTime object version v4.2.1 to version v5.3.
        ''' </summary>
        ''' <param name="source"> CLunchTime object (v4.2.1)</param>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                           ) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same fill-or-create contract as ConvertItem: a Nothing dest is replaced by a new
            ' CLunchTime through the ByRef parameter, otherwise the existing object is overwritten
            ' field by field. The source and its OnTime and OffTime must be present, since they
            ' are read without checks.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' Properties CLunchTime
            With dest
                .IsEnable = source.IsEnable
                ' On Time
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With ' OnTime

                ' Off Time
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With ' OffTime
            End With ' Lunch time

            Return dest

        End Function 'ConvertLunchTime

        ''' <summary>
        ''' Copies the enable flag, the password and the password-enable flag, using the same
        ''' fill-or-create handling of dest. The password value is passed across exactly as the
        ''' source holds it, with no transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                          ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class 'CWeeklyTimer
End Namespace
