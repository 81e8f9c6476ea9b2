' Converts a V50 weekly timer setting into its V511s form, either into a new object or by
' overwriting one the caller already holds. ConvertItem is the entry point. It copies the enable
' flag and the permissions itself, and passes the daily schedule list, lunch time and over time to
' the three helper converters. The schedule list is always rebuilt, while lunch time and over time
' reuse the sub-objects already on dest when they are present. Every source object reached must be
' non-Nothing, since no source member is checked before use.
Option Strict On


Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent


Namespace V50toV511s.Admin

    ''' <summary>
    ''' Provide converter for WeeklyTimer object converting
    ''' from DataObjectV50 into DataObjectV511s
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer


        ''' <summary>
        ''' Method convert item on V50 object into corresponding item on V511s object 
        ''' </summary>
        ''' <param name="source">object will be converted (datasource)</param>
        ''' <param name="dest">New object was converted from V50 object.
        ''' In case of dest isn't nothing, the method will convert and update data of dest.
        ''' This can use for API which get old data compare with new data from Client (MFP)</param>
        ''' <returns>DataObjectV511s.CWeeklyTimer</returns>
        ''' <remarks>API can only use dest as parameter, no source</remarks>
        Public Shared Function ConvertItem(ByVal source As V50.CWeeklyTimer, _
                                           ByRef dest As V511s.CWeeklyTimer) _
                                           As V511s.CWeeklyTimer

            ' dest is ByRef. When it is Nothing, a new object is created and also written back to
            ' the caller's variable. Otherwise the existing object is updated in place, and
            ' members not set here keep their old values.
            If dest Is Nothing Then
                dest = New V511s.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The schedule list is replaced, never merged, so entries already on dest are
                ' dropped. An empty source gives an empty list, which is also what ConvertList
                ' would return for it. The source list must not be Nothing, since Count is read.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V511s.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' dest's own LunchTime and OverTime are passed as the targets, so existing
                ' sub-objects are reused. When one is Nothing, the helper creates it and the
                ' returned object is assigned back.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)


                ' Permission is not created here, so dest must already hold a non-Nothing
                ' Permission.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds one new setting per source entry in the same order, so the result has exactly
        ''' sourceList.Count items. The With blocks write into each new setting's OnTime and
        ''' OffTime, so these must exist after construction.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V50.Parameter.CWeeklyTimerSettingCollection) _
                                           As V511s.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim destList As New V511s.Parameter.CWeeklyTimerSettingCollection

            ' With zero entries the loop body never runs and an empty collection is returned.
            For i = 0 To sourceList.Count - 1
                Dim tmp As New V511s.Parameter.CWeeklyTimerSetting
                With tmp
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week

                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With

                End With
                destList.Add(tmp)

            Next

            Return destList
        End Function


        ''' <summary>
        ''' Follows the same ByRef pattern as ConvertItem: a Nothing dest is created and written
        ''' back, otherwise it is overwritten in place. The on and off times are copied field by
        ''' field, including GmtDirection.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V50.Parameter.CLunchTime, ByRef dest As V511s.Parameter.CLunchTime) _
                                           As V511s.Parameter.CLunchTime


            If dest Is Nothing Then
                dest = New V511s.Parameter.CLunchTime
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
        ''' Copies the enable flag, the password and the password-enable flag unchanged onto a new
        ''' or existing over-time object.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V50.Parameter.COverTime, ByRef dest As V511s.Parameter.COverTime) _
                                          As V511s.Parameter.COverTime


            If dest Is Nothing Then
                dest = New V511s.Parameter.COverTime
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
