' Converts a weekly timer admin setting from the V66 data objects to the V74 ones by copying
' values field by field, without changing any value. ConvertItem is the entry point. It hands the
' setting list to ConvertList and the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime. ConvertItem and those two helpers fill a destination object when one is passed
' and create it only when the reference is Nothing.
Namespace V66toV74.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, a caller passing Nothing gets the new object back through the
        ''' argument as well as the return value. A non-Nothing dest is updated in place, so members
        ''' not assigned here keep whatever they held.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' Either branch leaves WeeklyTimerSettingList pointing at a newly built V74
                ' collection, never at the source collection; with zero source entries it is
                ' simply empty.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    '0件の場合
                    .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing dest's current LunchTime lets the helper fill that existing object, or
                ' create one if it is Nothing; assigning the return value stores it on dest either
                ' way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission itself is not replaced: only its two flags are copied into the object
                ' dest already holds.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint


            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a fresh V74 collection with one new entry per source entry, in the same order;
        ''' for example, three source settings yield three V74 settings at indexes 0 to 2. OnTime
        ''' and OffTime values are copied member by member into the new setting's own objects.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                            As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iNum As Integer = 0
            Dim setlist As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' With Count 0 the loop runs from 0 to -1, so it never iterates and the empty
            ' collection is returned.
            For iNum = 0 To sourceList.Count - 1
                Dim set1 As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                set1.IsEnable = sourceList(iNum).IsEnable
                set1.Week = sourceList(iNum).Week

                With set1
                    With .OnTime
                        .Enable = sourceList(iNum).OnTime.Enable
                        .GmtDirection = sourceList(iNum).OnTime.GmtDirection
                        .Hour = sourceList(iNum).OnTime.Hour
                        .Minute = sourceList(iNum).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(iNum).OffTime.Enable
                        .GmtDirection = sourceList(iNum).OffTime.GmtDirection
                        .Hour = sourceList(iNum).OffTime.Hour
                        .Minute = sourceList(iNum).OffTime.Minute
                    End With

                End With

                setlist.Add(set1)
            Next

            Return setlist
        End Function

        ''' <summary>
        ''' Copies the enable flag plus Enable, GmtDirection, Hour and Minute of both OnTime and
        ''' OffTime into dest.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        ''' Uses the same reuse-or-create pattern as ConvertLunchTime; the password and its enable
        ''' flag are copied as they are.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
