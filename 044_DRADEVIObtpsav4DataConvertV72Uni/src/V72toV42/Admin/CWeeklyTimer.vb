' Converts a V72 weekly timer administration setting into its V42 counterpart. ConvertItem drives
' the conversion. It copies the enable flag, rebuilds the list of weekly on/off settings through
' ConvertList, and hands the lunch time and overtime parts to ConvertLunchTime and
' ConvertOverTime, which fill the destination's existing sub-objects or create them when missing.
' Hour, minute, GMT direction and enable flags are carried across without range checks or
' translation. A destination supplied by the caller is modified in place, except for the settings
' list, which both branches replace.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent

Namespace V72toV42.Admin
    Public Class CWeeklyTimer

#Region "Public Function"

#Region "Convert Item"
        ''' <summary>
        ''' When the caller passes an existing dest, it is filled in place, so fields this method
        ''' does not write keep their values. When dest is Nothing, a new V42 timer is created, and
        ''' because dest is ByRef the caller's variable also receives it. The returned object is the
        ''' same instance as dest.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' CWeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list gives a fresh empty V42 collection, and whatever list
                    ' dest held before is dropped.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    ' Otherwise ConvertList rebuilds the whole list, so entries already on a
                    ' reused dest are discarded, not merged.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Lunch Time
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' Over Time
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission
                .Permission.FaxPrint = source.Permission.FaxPrint
                ' Only the two print flags are written, and they go onto the Permission object
                ' dest already has, so any other members of it stay as they were.
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            ConvertItem = dest
            Exit Function

        End Function

        ''' <summary>
        ''' Builds a new V42 collection with one entry per source entry, in the same order. For
        ''' example, if sourceList(0) is enabled with OnTime hour 8 and minute 30, entry 0 of the
        ''' result gets the same IsEnable, Week, hour 8 and minute 30. No value is checked or
        ''' mapped.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim prmList As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For i = 0 To sourceList.Count - 1
                Dim wts As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                wts.IsEnable = sourceList(i).IsEnable
                wts.Week = sourceList(i).Week
                With wts
                    ' OnTime and OffTime are sub-objects the new setting already holds; they are
                    ' filled field by field, not replaced.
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
                prmList.Add(wts)
            Next
            ConvertList = prmList
        End Function

#End Region

#Region "Convert Lunch Time"
        ''' <summary>
        ''' This follows the same in-place pattern as ConvertItem: an existing lunch time on the
        ''' destination is overwritten field by field, and a missing one is created. Its OnTime and
        ''' OffTime are likewise the destination's own sub-objects.
        ''' </summary>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

            ConvertLunchTime = dest
            Exit Function

        End Function
#End Region

#Region "Convert Over Time"
        ''' <summary>
        ''' Copies the overtime flag, the password and the password flag unchanged onto dest,
        ''' creating dest when it is Nothing; the password is passed through as stored in the
        ''' source.
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            ConvertOverTime = dest
        End Function
#End Region

#End Region

    End Class
End Namespace
