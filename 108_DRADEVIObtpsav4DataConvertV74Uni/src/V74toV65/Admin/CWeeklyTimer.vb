' Converts a V74 weekly-timer admin setting into its V65 counterpart, field by field. ConvertItem
' is the entry point. It fills or creates the V65 object, hands the schedule list to ConvertList
' and the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime, and copies the
' print permissions itself. Each ByRef helper takes an optional existing destination, allocates
' one when it is Nothing, and returns it, so a caller can either update a V65 object or build a
' new one.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Namespace V74toV65.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, passing Nothing replaces the caller's variable with the new
        ''' object. Source and its nested parts are read without checks, so they must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(
                            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer _
                            , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer _
                        ) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list gives a fresh empty collection, which is what ConvertList
                ' would also return for zero items. Either way, entries already in dest's list are
                ' replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current dest value goes in ByRef, so an existing LunchTime or OverTime
                ' object is updated and a missing one is created by the helper. The return value
                ' is assigned back, so the property holds the result in both cases.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written through and never allocated here, so dest must already
                ' carry a Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function
        ''' <summary>
        ''' Builds a new collection with one new V65 entry per source entry, in the same order. An
        ''' empty source gives an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim DestList As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim tempWeeklyTimerSetting As New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                ' Each entry is a fresh object, so source and result share no setting instances.
                ' OnTime and OffTime are written through rather than assigned, so they must come
                ' from the V65 setting's constructor.
                tempWeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
                tempWeeklyTimerSetting.Week = sourceList(i).Week

                '// IN
                With tempWeeklyTimerSetting.OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With
                '// OUT
                With tempWeeklyTimerSetting.OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
                DestList.Add(tempWeeklyTimerSetting)
            Next i

            Return DestList

        End Function
        ''' <summary>
        ''' Uses the same create-or-update pattern as ConvertItem. OnTime and OffTime are written
        ''' through, so they must already exist on whichever dest object is used.
        ''' </summary>
        Public Shared Function ConvertLunchTime(
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime _
        ) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable

                '// IN
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                '// OUT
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
        ''' Uses the same create-or-update pattern. The password is copied as-is, alongside its
        ''' enable flag.
        ''' </summary>
        Public Shared Function ConvertOverTime(
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime _
        ) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime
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
