' Converts a V41 weekly timer admin setting into its V63 counterpart by copying each field.
' ConvertItem is the entry point: it fills or creates the destination, rebuilds the per-day
' schedule list through ConvertList, and passes the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime. Those two follow the same fill-or-create pattern on a
' ByRef destination. Values pass through unchanged, including enable flags, GMT direction, hours
' and minutes.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V41toV63
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V41toV63.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V41toV63.UserAuth


Namespace V41toV63.Admin


    Public Class CWeeklyTimer



        Public Overloads Shared Function ConvertItem( _
                                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer


            ' Because dest is ByRef, an object created here also reaches the caller's variable, so
            ' callers may pass Nothing and use either that variable or the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest

                .IsEnable = source.IsEnable

                ' Both branches replace the schedule list, so entries already in a reused dest
                ' never survive. An empty source gives an empty V63 collection without calling
                ' ConvertList. The source list itself must not be Nothing, because Count is read
                ' directly.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing dest part is passed in so that it is filled in place when present.
                ' Visual Basic writes a ByRef property argument back after the call, and the
                ' assignment then stores the returned object again. OverTime below works the same
                ' way.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)


                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest.Permission must already be non-null.
                ' Only the fax and PC print flags are carried over.
                With .Permission

                    .FaxPrint = source.Permission.FaxPrint

                    .PcPrint = source.Permission.PcPrint

                End With

            End With
            Return dest

        End Function


        ''' <summary>
        ''' Builds a new V63 collection with one newly created setting per source entry, in the same
        ''' order. For example, three source days give three destination entries at indexes 0, 1 and
        ''' 2.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
                    ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            Dim destinationList As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To sourceList.Count - 1

                ' A fresh instance per entry keeps list items from sharing one object. Its OnTime
                ' and OffTime parts are written through With rather than created, so a newly
                ' constructed setting must already hold them.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With dest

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

                destinationList.Add(dest)

            Next
            Return destinationList

        End Function

        ''' <summary>
        ''' Copies the lunch break's enable flag and its on and off times field by field. The source
        ''' and both of its time parts must be non-null, as must the time parts of dest.
        ''' </summary>
        Public Overloads Shared Function ConvertLunchTime( _
                    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, password and password-enable flag unchanged, creating
        ''' dest when it is Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime( _
                                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime()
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
