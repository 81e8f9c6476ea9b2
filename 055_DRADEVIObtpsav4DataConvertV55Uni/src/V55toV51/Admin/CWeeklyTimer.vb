' Converts a V55 weekly-timer admin setting into the V51 form by copying it field by field.
' ConvertItem is the entry point. It fills the caller's V51 object, or a new one when none is
' given, and hands the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime,
' which follow the same fill-or-create pattern. ConvertList always builds a fresh collection of
' day entries. Nothing is shared between calls: each method reads only its source argument and
' writes only its destination.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV51.Common

Namespace V55toV51.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing the newly created object is also
        ''' written back to the caller's variable, and that same object is returned. source and its
        ''' WeeklyTimerSettingList must be non-null, because Count is read without a check.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches replace the destination list, so any entries dest held before are
                ' dropped rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime is passed as the destination, so that object is reused
                ' and filled in place; a new one is made only if it is Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission itself is not replaced; only the two print flags are copied into the
                ' object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V51 collection with one new entry per source entry, in the same order, so
        ''' an empty source gives an empty collection. Each entry's OnTime and OffTime are filled on
        ''' the objects the new entry already holds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim x As Integer = 0
            ConvertList = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim oWeeklyTimerSetting As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For x = 0 To sourceList.Count - 1
                oWeeklyTimerSetting = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With oWeeklyTimerSetting
                    .IsEnable = sourceList.Item(x).IsEnable
                    .Week = sourceList.Item(x).Week

                    With .OnTime
                        .Enable = sourceList.Item(x).OnTime.Enable
                        .GmtDirection = sourceList.Item(x).OnTime.GmtDirection
                        .Hour = sourceList.Item(x).OnTime.Hour
                        .Minute = sourceList.Item(x).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(x).OffTime.Enable
                        .GmtDirection = sourceList.Item(x).OffTime.GmtDirection
                        .Hour = sourceList.Item(x).OffTime.Hour
                        .Minute = sourceList.Item(x).OffTime.Minute
                    End With
                End With

                ConvertList.Add(oWeeklyTimerSetting)
            Next x

        End Function

        ''' <summary>
        ''' Copies the enable flag and both the on and off times (enable, GMT direction, hour,
        ''' minute) unchanged; no range checking or time conversion happens here.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Same fill-or-create pattern as ConvertLunchTime; the password and its enable flag are
        ''' copied as-is.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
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
