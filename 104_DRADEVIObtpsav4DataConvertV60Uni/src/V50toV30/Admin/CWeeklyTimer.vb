' Copies a V50 weekly timer setting into the V30 model. ConvertItem fills or creates the V30
' object and replaces its weekly entry list with one built by ConvertList. It hands the lunch-time
' and overtime parts to their own converters, which follow the same pattern: create when Nothing,
' then copy fields. Permission flags are copied directly. On and off times keep their enable flag,
' GMT direction, hour and minute unchanged, so no time adjustment happens during conversion.
Imports System
Imports System.Collections.Generic


Namespace V50toV30.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        '''     ConvertItem
        ''' </summary>
        ''' <param name="source">[IN]source object</param>
        ''' <param name="dest">[OUT]dest object</param>
        ''' <returns>new dest object</returns>
        ''' <remarks>convert source to dest</remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a V30 timer created here also replaces the caller's Nothing.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, so any entries dest held before are
                ' dropped. ConvertList would also return an empty collection for zero entries;
                ' this branch simply skips that call.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)

                End If

                ' The current LunchTime is passed ByRef. Because it is a property, VB copies it in
                ' and writes it back out. If it was Nothing, ConvertLunchTime creates one;
                ' otherwise the existing object is updated in place. The same pattern holds for
                ' OverTime.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission itself is not replaced. Only its two flags are written into dest's
                ' existing Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With
            End With


            Return dest

        End Function
        ''' <summary>
        '''     ConvertList
        ''' </summary>
        ''' <param name="sourceList">[IN]source list</param>
        ''' <returns>new list</returns>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim intIndex As Integer = 0

            ' Builds a new collection with one new V30 entry per source entry, in source order.
            ' For example, seven source entries give seven entries indexed 0 to 6.
            Dim _return As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _WeeklyTimerSetting As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For intIndex = 0 To sourceList.Count - 1

                ' A new setting object is created on each pass. Reusing one object would leave
                ' every slot in the list pointing at the same entry.
                _WeeklyTimerSetting = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With _WeeklyTimerSetting
                    .IsEnable = sourceList.Item(intIndex).IsEnable
                    .Week = sourceList.Item(intIndex).Week
                    ' OnTime and OffTime are not assigned. Their fields are written into the
                    ' objects the new setting already exposes.
                    With .OnTime
                        .Enable = sourceList.Item(intIndex).OnTime.Enable
                        .GmtDirection = sourceList.Item(intIndex).OnTime.GmtDirection
                        .Hour = sourceList.Item(intIndex).OnTime.Hour
                        .Minute = sourceList.Item(intIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(intIndex).OffTime.Enable
                        .GmtDirection = sourceList.Item(intIndex).OffTime.GmtDirection
                        .Hour = sourceList.Item(intIndex).OffTime.Hour
                        .Minute = sourceList.Item(intIndex).OffTime.Minute
                    End With
                End With

                _return.Add(_WeeklyTimerSetting)

            Next

            Return _return
        End Function
        ''' <summary>
        '''     ConvertLunchTime
        ''' </summary>
        ''' <param name="source">[IN]source object</param>
        ''' <param name="dest">[OUT]dest object</param>
        ''' <returns>new dest object</returns>
        ''' <remarks>convert source to dest</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime


            ' dest is ByRef, so a lunch-time object created here is handed back. This is how
            ' ConvertItem can pass in a Nothing LunchTime property.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The on and off times are copied separately. Each keeps its own enable flag, GMT
                ' direction, hour and minute.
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
        '''     ConvertOverTime
        ''' </summary>
        ''' <param name="source">[IN]source object</param>
        ''' <param name="dest">[OUT]dest object</param>
        ''' <returns>new dest object</returns>
        ''' <remarks>convert source to dest</remarks>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' As with lunch time, a Nothing destination is replaced with a new V30 overtime object
            ' before any field is written.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as is, alongside its separate enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With


            Return dest

        End Function
    End Class

End Namespace
