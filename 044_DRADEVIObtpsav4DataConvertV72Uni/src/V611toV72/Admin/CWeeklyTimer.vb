' Converts the weekly timer admin setting from the V611 data objects to the V72 data objects,
' field by field. ConvertItem is the entry point. It copies the enable flag and the permissions
' itself, and hands the day list, lunch time and overtime to ConvertList, ConvertLunchTime and
' ConvertOverTime. The single-object converters take their destination by reference, fill an
' existing V72 object in place or create one when it is Nothing, and return it. ConvertList always
' builds a new collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent

Namespace V611toV72.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Fills dest, creating it when the caller passes Nothing; because dest is ByRef, the
        ''' caller's variable then holds the new object, which is also returned. The source's list,
        ''' lunch time, overtime and permission parts are read without Nothing checks, so they must
        ''' be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty V72 collection without calling
                ' ConvertList. Either way, any list already on dest is replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The LunchTime that dest already holds is passed as the target, so it is updated
                ' in place when present and created when Nothing; the returned object is assigned
                ' back to dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not replaced: its two print flags are written into whatever
                ' Permission object dest already holds, so dest must have one.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest


        End Function

        ''' <summary>
        ''' Builds a new V72 collection with one new setting per source entry, in the same order;
        ''' for example, three source entries give three items at indexes 0 to 2. OnTime and OffTime
        ''' are filled inside the objects the new setting already holds, copying enable, GMT
        ''' direction, hour and minute unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                            As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim destList As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                Dim item As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                item.IsEnable = sourceList(i).IsEnable
                item.Week = sourceList(i).Week

                With item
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
                destList.Add(item)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Copies the lunch enable flag and both the on and off times into dest, creating dest when
        ''' it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Copies the overtime enable flag, the password and the password-enable flag as they are,
        ''' creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime()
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
