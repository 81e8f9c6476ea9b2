' Copies a weekly timer admin setting from the V64 data model into the V66 model, field by field,
' with no range checks or value mapping. ConvertItem is the entry point. It fills a V66 object
' that the caller supplies, or creates one, and rebuilds the schedule list through ConvertList. It
' hands the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime, passing the
' dest's existing sub-objects so they are filled in place. ConvertItem and both helpers accept
' Nothing as dest and return the object they wrote to.
Namespace V64toV66.Admin
	Public Class CWeeklyTimer
		''' <summary>
		''' dest is ByRef, so when Nothing is passed the caller's variable also ends up pointing at
		''' the new object. The source's WeeklyTimerSettingList, LunchTime, OverTime and Permission
		''' are read without null checks, so they must not be Nothing.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
			If dest Is Nothing Then
				dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest


				.IsEnable = source.IsEnable

                ' Both branches replace any list already on dest. For an empty source, ConvertList
                ' would also return an empty collection, so the two paths give the same result.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime is passed in so it is updated in place when present; a
                ' new one is created only if it is Nothing. OverTime below follows the same
                ' pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

				' Writes into the Permission object already on dest, so that object must exist.
				' Only FaxPrint and PcPrint are carried over.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With

			End With
			Return dest

		End Function

        ''' <summary>
        ''' Always returns a new collection with one new V66 setting per source item, in source
        ''' order; for example, three source entries give three entries at indexes 0 to 2. The
        ''' OnTime and OffTime objects held by each new setting are written to, not replaced.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCnt As Integer = 0
            Dim destList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For intCnt = 0 To sourceList.Count - 1

                Dim weekly As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With weekly
                    .IsEnable = sourceList(intCnt).IsEnable
                    .Week = sourceList(intCnt).Week
                    With .OnTime
                        .Enable = sourceList(intCnt).OnTime.Enable
                        .GmtDirection = sourceList(intCnt).OnTime.GmtDirection
                        .Hour = sourceList(intCnt).OnTime.Hour
                        .Minute = sourceList(intCnt).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(intCnt).OffTime.Enable
                        .GmtDirection = sourceList(intCnt).OffTime.GmtDirection
                        .Hour = sourceList(intCnt).OffTime.Hour
                        .Minute = sourceList(intCnt).OffTime.Minute
                    End With
                End With
                destList.Add(weekly)
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Copies the enable flag and both times (enable, GMT direction, hour and minute) into
        ''' dest, creating dest if it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The password is carried over unchanged, alongside both enable flags.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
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
