' Converts weekly power timer settings from V71 to V67 objects. ConvertItem drives the work: it
' copies the top-level flags, rebuilds the per-day list with ConvertList, and hands the LunchTime
' and OverTime objects already on dest to ConvertLunchTime and ConvertOverTime. Those helpers fill
' the given object in place, or create one when it is Nothing, and return it.
Imports CommonVB69toV67 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV67.Common

Namespace V71toV67.Admin

    ''' <summary>
    ''' Converts the weekly power timer, its lunch break and overtime settings from the V71 form to
    ''' the V67 form.
    ''' </summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
            ' A Nothing dest is replaced with a new object, which is also passed back through
            ' ByRef.
            If (dest Is Nothing) Then
                dest = New DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest

                .IsEnable = source.IsEnable
                ' Both branches give dest a new collection, so no entries from an earlier list
                ' survive. The empty case only skips the call to ConvertList.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the current LunchTime lets an existing object be filled rather than
                ' replaced. Whether LunchTime is a field or a property passed ByRef, the returned
                ' object ends up on dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' Follows the same pattern as LunchTime. Only the enable flag, the password and
                ' the password flag are set.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission must already exist on dest, and only its two print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        Public Shared Function ConvertList(sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                           As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destinationList As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim xWeeklyTimerSetting As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Each source entry becomes a new V67 setting at the same position, so three source
            ' days give three entries in the same order.
            For i = 0 To sourceList.Count - 1
                xWeeklyTimerSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With xWeeklyTimerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled on sub-objects the new setting already holds.
                    ' Enable, GmtDirection, Hour and Minute are copied unchanged, with no range
                    ' check.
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
                destinationList.Add(xWeeklyTimerSetting)
            Next
            Return destinationList
        End Function

        ''' <summary>
        ''' Fills the lunch break on and off times member by member, onto the given object or onto a
        ''' new one when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest

                ' The password and its flag are copied as they are, with no transformation.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest

        End Function

    End Class

End Namespace
