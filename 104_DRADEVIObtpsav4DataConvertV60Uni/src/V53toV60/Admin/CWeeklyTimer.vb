' Converts V53 weekly power timer settings into the V60 object model. ConvertItem is the entry
' point. It fills a V60 timer, creating one when the caller passes Nothing. It then hands the
' schedule list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Each helper follows the same pattern: take a ByRef or fresh destination, copy
' field by field, and return it, so the caller's variable and the return value refer to the same
' object. The source and every sub-object read from it must not be Nothing, or a
' NullReferenceException is raised.
Option Strict On


Namespace V53toV60.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Check with Nothing
            If (dest Is Nothing) Then
                ' Because dest is ByRef, the caller's variable now holds this new object, which is
                ' also the returned value.
                dest = New DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty collection, and any other list is
                ' rebuilt element by element, so the V60 timer never shares the V53 collection
                ' instance.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime and OverTime of dest are passed in as destinations.
                ' Existing objects are updated in place, and only a Nothing member is replaced by
                ' a new one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not reassigned: the object already on dest receives the two print
                ' flags, so dest.Permission must exist before this point.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        ' Convert List
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim _retList As New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Items are appended in source order, so index i in the result matches index i in the
            ' source; a count of zero leaves the returned collection empty.
            For i = 0 To sourceList.Count - 1
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' OnTime and OffTime are written into the sub-objects of the freshly created
                    ' setting rather than replaced, so those sub-objects must exist on a new
                    ' CWeeklyTimerSetting.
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
                _retList.Add(dest)
            Next

            Return _retList

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                   As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Check with Nothing
            If (dest Is Nothing) Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) _
                   As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime


            ' Check with Nothing
            If (dest Is Nothing) Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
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
