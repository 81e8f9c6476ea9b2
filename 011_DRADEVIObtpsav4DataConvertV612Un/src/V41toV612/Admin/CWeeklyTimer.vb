' Converts the V41 weekly timer admin setting into its V612 counterpart by copying values field by
' field. ConvertItem drives the conversion. It copies the top-level flag, builds the schedule list
' through ConvertList, and fills the lunch and overtime parts through ConvertLunchTime and
' ConvertOverTime. The item methods share one pattern: a ByRef dest that is Nothing is replaced
' with a new object, an existing one is filled in place, and that same object is returned.
Imports ACS = DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports BCS = DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V41toV612.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' source and its nested parts must not be Nothing, since every member is read without a
        ''' check. Because dest is ByRef, a caller passing a Nothing variable gets that variable set
        ''' to the new object as well as receiving it as the return value.
        ''' </summary>
        Public Shared Function ConvertItem(source As BCS.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As ACS.AdminSetting.Permanent.CWeeklyTimer) As ACS.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New ACS.AdminSetting.Permanent.CWeeklyTimer()
            End If
            '####################################################
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a fresh empty collection and a non-empty one is
                ' rebuilt by ConvertList, so dest never keeps the schedule entries it held before.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New ACS.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime of dest is passed in so it is reused and filled in place;
                ' only when it is Nothing is a new one created, and the result is assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest must already hold a Permission object;
                ' only the two print flags are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With ' .Permission

            End With 'dest
            '####################################################
            Return dest
        End Function


        ''' <summary>
        ''' Builds a new collection with one new setting per source entry, in the same order: a
        ''' source list of three entries gives three new entries at indexes 0 to 2. OnTime and
        ''' OffTime are written into rather than replaced, so a new CWeeklyTimerSetting must create
        ''' them.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As BCS.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As ACS.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim destList As New ACS.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim destData As ACS.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For index = 0 To sourceList.Count - 1 Step 1
                destData = New ACS.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destData
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With 'OnTime
                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With 'OffTime
                End With 'destData
                destList.Add(destData)
            Next index
            Return destList
        End Function

        ''' <summary>
        ''' Copies the enable flag and both time points; OnTime and OffTime of dest are written
        ''' into, not replaced, so they must already exist.
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As BCS.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As ACS.AdminSetting.Permanent.Parameter.CLunchTime) As ACS.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New ACS.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                'OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With 'OnTime
                'OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With 'OffTime

            End With
            Return dest
        End Function

        ''' <summary>
        ''' The password and its enable flag are copied exactly as stored, with no conversion.
        ''' </summary>
        Public Shared Function ConvertOverTime(source As BCS.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As ACS.AdminSetting.Permanent.Parameter.COverTime) As ACS.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New ACS.AdminSetting.Permanent.Parameter.COverTime()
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
