' Converts weekly timer admin settings from the V511s data objects into the V51 data objects by
' copying each field. ConvertItem is the entry point: it fills the destination, or creates one,
' and hands the per-day schedule list to ConvertList and the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime. The two helpers take the same approach: create the
' destination when Nothing, write into it, return it. No state is kept between calls. Nested
' members such as Permission, OnTime and OffTime are written through With blocks, so they must
' already exist on the destination object, or a NullReferenceException is raised.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace V511stov51.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a caller's Nothing variable is replaced by the new object, and
        ''' the same object is also returned. When dest already exists, only the fields written here
        ''' change and the rest keep their values.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                         ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                'WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list gives a new empty collection without calling
                    ' ConvertList. In both branches the destination's previous list is replaced,
                    ' not merged.
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                'LunchTime
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                'OverTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are copied, into the destination's existing Permission
                ' object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection with one V51 entry for each source entry, in the same order. For
        ''' example, 7 source entries give 7 results. With Count 0 the loop runs from 0 to -1 and
        ''' does not execute, so an empty collection is returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i = 0
            Dim list = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                ' Each entry is a fresh object, so its OnTime and OffTime are the ones its
                ' constructor provides. They are filled in place.
                Dim WeekStartInfo = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With WeekStartInfo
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
                list.Add(WeekStartInfo)
            Next

            Return list
        End Function

        ''' <summary>
        ''' ConvertItem passes the destination's current LunchTime, so an existing object is reused
        ''' and only created when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                         ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Same create-or-reuse approach as ConvertLunchTime. The password is copied unchanged
        ''' together with its enable flag.
        ''' </summary>
        Public Shared Function ConvertOverTime(source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                         ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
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
