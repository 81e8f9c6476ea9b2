' Converts a V422 weekly-timer admin setting into its V401 counterpart, field by field.
' ConvertItem is the entry point: it fills a caller-supplied or newly created V401 object, builds
' the per-day timer list through ConvertList, and hands the lunch-time and over-time sub-objects
' to ConvertLunchTime and ConvertOverTime. The item, lunch-time and over-time converters share one
' pattern: take an optional ByRef destination, create it when it is Nothing, overwrite its fields
' from the source, and return that same object.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV401.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace V422toV401.Admin
    Public Class CWeeklyTimer


        ''' <summary>
        ''' Because dest is ByRef, passing Nothing leaves the caller's variable pointing at the new
        ''' object as well as returning it. The source's WeeklyTimerSettingList, LunchTime, OverTime
        ''' and Permission members are read without checks, so none of them may be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty V401 collection. In both branches any
                ' list already on dest is replaced, not merged into.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing dest.LunchTime is passed in so that it is updated in place when
                ' present, and the result is stored back so that a missing sub-object gets
                ' created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the FaxPrint and PcPrint flags are carried over, and the Permission object
                ' already on dest is reused rather than replaced.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            ConvertItem = dest
        End Function

        ''' <summary>
        ''' Builds a new V401 collection with one new setting per source entry, in source order; for
        ''' example, a three-entry source yields three entries mapped one to one at positions 0, 1
        ''' and 2. sourceList must not be Nothing because its Count is read directly.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim index As Integer = 0
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim temp As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For index = 0 To sourceList.Count - 1
                temp = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With temp
                    .IsEnable = sourceList.Item(index).IsEnable
                    .Week = sourceList.Item(index).Week
                    ' Times are written into the OnTime and OffTime objects that the new setting
                    ' already exposes. The enable flag, GMT direction, hour and minute are copied
                    ' unchanged, with no range checks.
                    With .OnTime
                        .Enable = sourceList.Item(index).OnTime.Enable
                        .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                        .Hour = sourceList.Item(index).OnTime.Hour
                        .Minute = sourceList.Item(index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(index).OffTime.Enable
                        .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                        .Hour = sourceList.Item(index).OffTime.Hour
                        .Minute = sourceList.Item(index).OffTime.Minute
                    End With
                End With
                dest.Add(temp)
            Next

            ConvertList = dest

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        End Function

        Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime

            ' As with the lunch time, a dest passed in is updated in place, and a new object is
            ' created only when none was supplied.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied verbatim together with its enable flag; nothing here
                ' checks or transforms it.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            ConvertOverTime = dest
        End Function

    End Class

End Namespace
