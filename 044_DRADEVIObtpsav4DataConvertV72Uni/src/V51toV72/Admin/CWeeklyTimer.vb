' Copies a V51 weekly timer admin setting into its V72 counterpart, field by field. ConvertItem is
' the entry point. It copies the enable flag and the two permissions itself, and hands the per-day
' schedule list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Each method with a ByRef dest creates a new V72 object when handed Nothing and
' otherwise fills the object it was given. It returns that same reference, so callers may pass
' either an existing destination or Nothing.
Imports DRADEVIO.BT.PSA.v4

Namespace V51toV72.Admin
    Public Class CWeeklyTimer

#Region "Public Shared Methods"

        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, the caller's variable also receives the newly created object
            ' when it was Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' WeeklyTimer Setting Collection
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Either branch leaves a freshly built V72 collection, so the destination
                    ' never keeps or appends to a list it held before; an empty source gives an
                    ' empty list.
                    .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Lunch Time
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' Over Time
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission
                With .Permission
                    ' Permission has no converter of its own; only these two flags are carried
                    ' over, written into the Permission object that dest already exposes.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iLoopCnt As Integer = 0
            Dim list As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            ' Each source entry becomes a new V72 setting in the same order, so index i in the
            ' result matches index i in sourceList; a Count of 0 skips the loop and returns an
            ' empty collection.
            For iLoopCnt = 0 To sourceList.Count - 1
                Dim wts As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                wts.IsEnable = sourceList(iLoopCnt).IsEnable
                wts.Week = sourceList(iLoopCnt).Week
                With wts
                    ' OnTime and OffTime are filled on the objects the new setting already exposes
                    ' rather than replaced, copying enable, GMT direction, hour and minute
                    ' unchanged with no range checks.
                    With .OnTime
                        .Enable = sourceList(iLoopCnt).OnTime.Enable
                        .GmtDirection = sourceList(iLoopCnt).OnTime.GmtDirection
                        .Hour = sourceList(iLoopCnt).OnTime.Hour
                        .Minute = sourceList(iLoopCnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(iLoopCnt).OffTime.Enable
                        .GmtDirection = sourceList(iLoopCnt).OffTime.GmtDirection
                        .Hour = sourceList(iLoopCnt).OffTime.Hour
                        .Minute = sourceList(iLoopCnt).OffTime.Minute
                    End With
                End With
                list.Add(wts)
            Next

            Return list

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' When the caller passes an existing LunchTime, as ConvertItem does with
            ' dest.LunchTime, that object is updated in place and returned.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' On and off times are copied as plain values: hour and minute pass through as
                ' they are, so whatever range the V51 data holds carries into V72.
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied verbatim; nothing here checks or
                ' transforms them.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

#End Region

    End Class
End Namespace
