' Converts a V64 weekly timer admin setting into its V72 form. ConvertItem is the entry point: it
' copies the enable flag and the two print permission flags directly, hands the per-day schedule
' to ConvertList, the lunch break to ConvertLunchTime and the overtime block to ConvertOverTime.
' Each helper fills a V72 object field by field, so the result holds no V64 objects. The three
' methods with a ByRef dest create it when it is Nothing, so a caller can either fill an existing
' object or pass Nothing and use the returned one.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataConvertV72



Namespace V64toV72.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">source Value</param>
        ''' <param name="dest">destination value</param>
        ''' <returns>destination value</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

            ' When Nothing is passed, the V72 object is allocated here; because dest is ByRef the
            ' caller's variable also receives it, and the same reference is returned.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Comparing Count with Nothing compares it with 0, the Integer default. A list
                ' with 3 entries goes through ConvertList, while an empty one is replaced by a new
                ' empty V72 collection.
                If Not source.WeeklyTimerSettingList.Count = Nothing Then
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                Else
                    .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                End If
                ' The V72 object's current LunchTime is passed as dest, so it is filled in place
                ' when present and created otherwise; the result is assigned back to the property.
                ' OverTime on the next line follows the same pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only these two flags are copied, into the Permission object dest already holds;
                ' no new Permission object is made.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V72 collection with one converted entry per source entry, in source order.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = Nothing

            Dim ResultArray As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ResultArray = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Runs Count times from index 0; for an empty list Count - 1 is -1, the body never
            ' runs and an empty collection is returned.
            For i = 0 To sourceList.Count - 1 Step 1

                ' A fresh V72 setting per entry, whose on and off times are filled field by field
                ' below: enable flag, GMT direction, hour and minute.
                Dim WeeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = Nothing
                WeeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                WeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
                WeeklyTimerSetting.Week = sourceList(i).Week

                With WeeklyTimerSetting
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

                ResultArray.Add(WeeklyTimerSetting)
            Next
            Return ResultArray

        End Function

        ''' <summary>
        ''' Copies the lunch enable flag and both times into dest, updating the OnTime and OffTime
        ''' objects dest already holds.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The password and both flags are transferred unchanged, with no conversion.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            ' Assigning to the function name sets the return value, so this returns dest like the
            ' other converters.
            ConvertOverTime = dest

        End Function


    End Class
End Namespace
