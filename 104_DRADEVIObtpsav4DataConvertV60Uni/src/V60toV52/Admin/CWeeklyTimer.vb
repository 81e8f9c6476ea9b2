' Converts a V60 weekly timer admin setting into its V52 form, field by field. ConvertItem fills
' or creates the destination and hands the setting list to ConvertList. It passes the lunch and
' overtime parts to ConvertLunchTime and ConvertOverTime, then copies the two print permissions.
' Each helper that takes a ByRef destination creates one when given Nothing and returns that same
' object, so a caller may pass an existing V52 object to overwrite or pass Nothing and use the
' return value.
Imports V52PWK = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent
Imports V60PWK = DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent
Imports V52PWKP = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter
Imports V60PWKP = DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace V60toV52.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' source and source.WeeklyTimerSettingList must not be Nothing, because both are read
        ''' without a check. The destination's Permission object is written into, not created here,
        ''' so it has to exist already.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V60PWK.CWeeklyTimer, ByRef dest As V52PWK.CWeeklyTimer) As V52PWK.CWeeklyTimer

            If dest Is Nothing Then dest = New V52PWK.CWeeklyTimer()

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list gets a fresh empty V52 collection. Either branch replaces
                ' whatever list dest held before.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V52PWKP.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing dest.LunchTime lets an existing V52 lunch object be reused, and
                ' assigning the return value back keeps the newly created object when it was
                ' Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'v26
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As V60PWKP.CWeeklyTimerSettingCollection) As V52PWKP.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New V52PWKP.CWeeklyTimerSettingCollection()
            Dim pwt As V52PWKP.CWeeklyTimerSetting = Nothing
            ' Items are converted in index order, so position i in the result matches position i
            ' in the source. An empty source gives an empty collection.
            For i = 0 To sourceList.Count - 1
                ' One new setting is made per item, and its OnTime and OffTime objects are written
                ' into rather than created here.
                pwt = New V52PWKP.CWeeklyTimerSetting
                With pwt
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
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
                destList.Add(pwt)
            Next
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V60PWKP.CLunchTime, ByRef dest As V52PWKP.CLunchTime) As V52PWKP.CLunchTime

            If dest Is Nothing Then dest = New V52PWKP.CLunchTime()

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

        Public Shared Function ConvertOverTime(ByVal source As V60PWKP.COverTime, ByRef dest As V52PWKP.COverTime) As V52PWKP.COverTime

            If dest Is Nothing Then dest = New V52PWKP.COverTime()

            With dest
                .IsEnable = source.IsEnable
                ' The password is carried over unchanged, together with its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class

End Namespace
