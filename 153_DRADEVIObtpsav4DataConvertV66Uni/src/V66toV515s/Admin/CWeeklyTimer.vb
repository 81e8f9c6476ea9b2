' Copies a V66 weekly-timer admin setting into the V515s object model, field for field.
' ConvertItem is the entry point. It fills the caller's destination, or creates one when it is
' Nothing, and rebuilds the per-day list through ConvertList. It hands the lunch-time and
' over-time parts to ConvertLunchTime and ConvertOverTime, which also fill an existing object in
' place or create one. No value is transformed; only the object shape changes.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV515s.Common.CCommon
Namespace V66toV515s.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is reused when given and assigned back through ByRef, so the caller's variable and
        ''' the return value are the same object. source, its WeeklyTimerSettingList, LunchTime,
        ''' OverTime and Permission are read without checks, so they must be set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches give dest a new collection, so any list dest held before is
                    ' dropped, not merged. An empty source ends up as an empty collection.
                    .WeeklyTimerSettingList = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)

                End If


                ' .LunchTime is passed ByRef, so an existing object is filled in place and a new
                ' one is made only when it is Nothing. The result is stored back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so it must already exist on dest.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection in source order: the item at index i becomes item i of the
        ''' result, and an empty source gives an empty result. Each result item is a new object, so
        ''' no V66 item is placed in the result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim idx As Integer = 0
            Dim dest As New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For idx = 0 To sourceList.Count - 1
                item = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList.Item(idx).IsEnable
                    .Week = sourceList.Item(idx).Week

                    'OnTime
                    With .OnTime
                        ' OnTime and OffTime of the freshly made item are written into, not
                        ' created, so they must exist after construction.
                        .Enable = sourceList.Item(idx).OnTime.Enable
                        .GmtDirection = sourceList.Item(idx).OnTime.GmtDirection
                        .Hour = sourceList.Item(idx).OnTime.Hour
                        .Minute = sourceList.Item(idx).OnTime.Minute

                    End With

                    'OffTime
                    With .OffTime
                        .Enable = sourceList.Item(idx).OffTime.Enable
                        .GmtDirection = sourceList.Item(idx).OffTime.GmtDirection
                        .Hour = sourceList.Item(idx).OffTime.Hour
                        .Minute = sourceList.Item(idx).OffTime.Minute

                    End With
                End With
                dest.Add(item)
            Next

            Return dest
        End Function

        ''' <summary>
        ''' Uses the same fill-or-create pattern as ConvertItem. The OnTime and OffTime objects of
        ''' dest are written into, never replaced, so they must already exist.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest

                .IsEnable = source.IsEnable

                'OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute

                End With

                'OffTime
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
        ''' Uses the same fill-or-create pattern as ConvertItem. The password and its enable flag
        ''' are carried over unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime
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
