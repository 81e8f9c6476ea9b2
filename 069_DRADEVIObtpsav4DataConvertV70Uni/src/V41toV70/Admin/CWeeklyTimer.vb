' Converts a V41 weekly timer admin setting into its V70 counterpart. ConvertItem copies the
' top-level flags and then hands off to the other methods. ConvertList builds a fresh collection
' for the per-day entries. ConvertLunchTime and ConvertOverTime fill the destination's existing
' child objects in place, creating new ones when those children are Nothing. Every value is copied
' as-is with no translation. The source object and all its nested objects must be non-null,
' because each one is read without a check.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Namespace V41toV70.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, a Nothing argument is replaced by a new instance that the
        ''' caller's variable also receives. The same object is returned. When dest already exists,
        ''' its fields are overwritten rather than merged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Both branches replace the destination list outright, so any entries dest already
                ' held are discarded. An empty source list yields a new empty V70 collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed in so it is updated in place. If
                ' it is Nothing, the helper creates one and the result is assigned back here.
                ' OverTime on the next line works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not replaced: only FaxPrint and PcPrint are written into dest's
                ' existing Permission object, so that object must be non-null.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Always returns a new collection with one new V70 setting per source item, in the same
        ''' index order; for example, seven source entries give seven output entries. The argument
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To (sourceList.Count - 1)
                Dim dest As New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With dest
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' OnTime and OffTime are filled in place on the freshly constructed setting,
                    ' so both child objects must already exist after construction.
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
                destList.Add(dest)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Reuses dest when it is non-null and fills it in place; otherwise it creates a new one.
        ''' Both the On and Off times of the source must be non-null.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Reuses or creates dest like ConvertLunchTime. The password is copied verbatim alongside
        ''' its enable flags.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime()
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
