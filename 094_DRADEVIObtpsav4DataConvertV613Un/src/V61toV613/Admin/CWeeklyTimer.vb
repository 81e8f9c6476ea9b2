' Copies weekly timer settings from the V61 admin data model into the V613 model. ConvertItem is
' the entry point. It fills a destination timer, creating one when the caller passes Nothing, and
' builds a fresh V613 schedule list through ConvertList. It hands the lunch-time and overtime
' blocks to ConvertLunchTime and ConvertOverTime, which update the destination's existing
' sub-objects in place. No shown value is transformed; each field is copied across unchanged.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V61toV613.Common

Namespace V61toV613.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                    ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing the object created here is also
            ' written back to the caller's variable, not only returned.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            End If


            With dest
                .IsEnable = source.IsEnable

                ' source.WeeklyTimerSettingList must not be Nothing, because Count is read
                ' directly. Both branches end with a new V613 collection, and for zero items
                ' ConvertList would also yield an empty one. The list in dest is therefore
                ' replaced rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed in so it is filled in place; if it
                ' is Nothing, ConvertLunchTime creates one and that object is assigned back here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created by this method, so dest.Permission must already exist;
                ' only the two print permissions are copied.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

#Region "ConvertList"

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="sourceList">DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection</param>
        ''' <returns>DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new collection with one V613 entry per source entry, in the same order; for
            ' example, a source list of three entries yields three new items at indexes 0 to 2.
            ' Source items are only read, never modified.
            Dim nIndex = 0
            Dim result = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For nIndex = 0 To sourceList.Count - 1 Step 1
                Dim itemNew = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                itemNew.IsEnable = sourceList(nIndex).IsEnable
                itemNew.Week = sourceList(nIndex).Week

                With itemNew
                    ' OnTime and OffTime are not constructed here; the new CWeeklyTimerSetting
                    ' must supply them, otherwise these With blocks fail on Nothing.
                    With .OnTime
                        .Enable = sourceList(nIndex).OnTime.Enable
                        .GmtDirection = sourceList(nIndex).OnTime.GmtDirection

                        .Hour = sourceList(nIndex).OnTime.Hour
                        .Minute = sourceList(nIndex).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(nIndex).OffTime.Enable
                        .GmtDirection = sourceList(nIndex).OffTime.GmtDirection

                        .Hour = sourceList(nIndex).OffTime.Hour
                        .Minute = sourceList(nIndex).OffTime.Minute
                    End With
                End With

                result.Add(itemNew)
            Next nIndex

            Return result
        End Function

        ''' <summary>
        ''' ConvertLunchTime
        ''' </summary>
        ''' <param name="source"> DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime</param>
        ''' <param name="dest">DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime</param>
        ''' <returns> DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime </returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                       As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' When dest is supplied, the existing instance is overwritten field by field and
            ' returned, so the caller's object and the return value are the same instance.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If


            With dest
                .IsEnable = source.IsEnable

                ' source.OnTime, source.OffTime and the matching objects on dest must all exist;
                ' only the enable flag, GMT direction, hour and minute are copied.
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
        ''' ConvertOverTime
        ''' </summary>
        ''' <param name="source">DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime</param>
        ''' <param name="dest">DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime</param>
        ''' <returns>DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                      As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Follows the same pattern as ConvertLunchTime: reuse or create dest, overwrite its
            ' fields, then return it.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            End If


            With dest
                .IsEnable = source.IsEnable
                ' The password is carried over exactly as stored in the V61 object, together with
                ' its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

#End Region

    End Class
End Namespace
