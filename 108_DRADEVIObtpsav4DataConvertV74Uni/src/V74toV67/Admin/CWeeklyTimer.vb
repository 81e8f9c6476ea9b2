' Copies a v74 weekly timer setting into the v67 object model, field by field. ConvertItem is the
' entry point: it fills or creates the v67 timer, builds a fresh schedule list through
' ConvertList, and hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime. Those two helpers write into whatever objects the destination already holds. No
' method checks its source for Nothing, so the source and all its nested parts must be present.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV74.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports v67Permanent = DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports v74Permanent = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports v74Param = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace V74toV67.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' When dest is Nothing a new timer is created. Because dest is ByRef, the caller's
        ''' variable is set to the new timer as well as being returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v74Permanent.CWeeklyTimer, ByRef dest As v67Permanent.CWeeklyTimer) As v67Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New v67Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace any list dest already had with a new collection, so
                ' entries already on dest are dropped rather than merged.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The property is passed ByRef, which lets ConvertLunchTime create a lunch-time
                ' object when dest has none. The result is also assigned back, so either way the
                ' property ends up holding the filled object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced; only FaxPrint and PcPrint are copied into the
                ' permission object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection with one new setting per source entry, kept in the same order,
        ''' so an empty source gives an empty collection. Only IsEnable, Week and the four time
        ''' fields of OnTime and OffTime are carried over.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v74Param.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New CWeeklyTimerSettingCollection()
            For i = 0 To sourceList.Count - 1
                Dim item As New CWeeklyTimerSetting
                item.IsEnable = sourceList.Item(i).IsEnable
                item.Week = sourceList.Item(i).Week
                With item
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
                destList.Add(item)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Uses the same fill-or-create contract as ConvertItem. OnTime and OffTime are written
        ''' into the objects dest already holds, one field at a time.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v74Param.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime()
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
        ''' Uses the same fill-or-create contract as ConvertLunchTime. The password is copied as it
        ''' stands, and its enable flag is carried separately.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v74Param.COverTime, ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then
                dest = New COverTime()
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
