' Converts weekly timer admin settings from the V521 data object into the V611 one. ConvertItem is
' the entry point: it copies the enable flag and print permissions itself, and hands the schedule
' list, lunch time and overtime to ConvertList, ConvertLunchTime and ConvertOverTime. Each
' function that takes a ByRef dest fills the object the caller passes in, or creates a new one
' when it is Nothing. That object is also returned, so the caller's variable and the return value
' refer to the same object. Values are copied as they are, with no range checks.
Imports DRADEVIO.bt.psa.v4.DataConvertV23
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611

Namespace V521toV611.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The source must not be Nothing, and neither may its WeeklyTimerSettingList, LunchTime,
        ''' OverTime or Permission. Only the properties listed below are written, so any other state
        ''' already on a caller-supplied dest is kept. Setting the flags on .Permission needs
        ''' dest.Permission to already hold an object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The schedule list is always replaced, never merged, so entries already on dest
                ' are dropped. An empty source gets a fresh empty collection, which is the same
                ' result ConvertList would give for zero items.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime and OverTime are passed in so the converters fill them in
                ' place, or create them if they are Nothing. The returned objects are then
                ' assigned back onto dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V611 collection with one setting per source entry, kept in source order.
        ''' For example, three source days give three results at indexes 0 to 2.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim result As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim setting As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To sourceList.Count - 1
                ' Each new setting's OnTime and OffTime are written field by field, so the V611
                ' constructor must create those sub-objects.
                setting = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With setting
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' Each time point carries the same four fields, Enable, GmtDirection, Hour and
                    ' Minute, which are copied without change for both on and off.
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
                result.Add(setting)
            Next

            Return result

        End Function

        ''' <summary>
        ''' Same fill-or-create pattern as ConvertItem; dest.OnTime and dest.OffTime must already
        ''' exist. Only IsEnable and the two time points are written.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag and its password and password-enable flag unchanged. Any
        ''' other state on an existing dest is left as it was.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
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
