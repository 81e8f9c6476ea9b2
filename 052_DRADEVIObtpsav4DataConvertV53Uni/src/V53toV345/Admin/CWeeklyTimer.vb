' Converts a weekly on/off timer setting from the V53 data object to the V345 one, field by field.
' ConvertItem drives the work. It copies the top-level flag and rebuilds the day list through
' ConvertList. It fills the lunch-time and overtime parts through ConvertLunchTime and
' ConvertOverTime, passing in the destination's own members so that existing objects are filled in
' place. Each helper that receives a dest creates it when it is Nothing, so a caller may pass
' Nothing and use the return value. Values are copied as they stand, and no field is checked or
' changed.
Namespace V53toV345.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Fills dest from source and returns it, creating dest when it is Nothing. source and its
        ''' WeeklyTimerSettingList, LunchTime, OverTime and Permission must all be set, because each
        ''' is read without a check.
        ''' </summary>
        Public Shared Function ConvertItem( _
                                    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer _
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gives a new empty collection, and a non-empty one gives a
                ' freshly converted list. In both cases whatever list dest held before is
                ' replaced, so its old entries never survive.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current member is passed in so that an existing object is reused. The result
                ' is then assigned back to the member, so a member that was Nothing ends up
                ' holding the instance the helper created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only the fax print and PC print permissions are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection with one V345 setting per source entry, in the same order. For
        ''' example, a source of seven entries yields seven, and index i in the result matches index
        ''' i in the source. Each new setting's OnTime and OffTime are written without being created
        ''' here, so they must exist once the setting is constructed.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim wkDest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim i As Integer = 0

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                wkDest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With wkDest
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

                dest.Add(wkDest)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Copies the enable flag and both the on and off times (enable, GmtDirection, hour and
        ''' minute) unchanged, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, the password and the password flag as they are, so the password
        ''' is not transformed. dest is created when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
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
