' Converts a V42 weekly timer setting into the V64 model, starting at ConvertItem. ConvertItem
' copies the enable flag and permissions itself and rebuilds the weekly setting list through
' ConvertList. It hands lunch time and overtime to their helpers along with dest's current
' sub-objects, which are filled in place when present and created when Nothing. Each helper
' returns the object it filled, and ConvertItem stores that back.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V42toV64

Namespace V42toV64.Admin
    ''' <summary>
    ''' Copies a V42 weekly power timer into the V64 model field by field. Any member not named here
    ''' keeps the value dest already has.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' When dest is Nothing a new V64 timer is created, and because dest is ByRef it is also
        ''' given back through the argument.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest

                .IsEnable = source.IsEnable

                ' The list is always replaced, never merged. An empty source yields a new empty
                ' collection, otherwise ConvertList builds one, so any entries dest held before
                ' are dropped.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing .LunchTime lets ConvertLunchTime reuse the existing object. The
                ' assignment then stores that same instance, or a new one if it was Nothing;
                ' OverTime below works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                With .Permission
                    '通常は選択無し
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds one V64 entry per source entry in the same order, so position i still refers to
        ''' the same week entry.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Each entry copies IsEnable and Week, plus Enable, GmtDirection, Hour and Minute for
            ' both on and off times, unchanged and unchecked.
            For i = 0 To sourceList.Count - 1
                Dim dest As New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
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
                destList.Add(dest)
            Next

            Return destList
        End Function
        ''' <summary>
        ''' Fills lunch time in place, creating it when dest is Nothing. The on and off times copy
        ''' the same four fields as the weekly entries.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest

                '容量が拡大されても小のitemは変換しません。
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
        ''' Copies the overtime enable flag, password and password-enable flag into dest, creating
        ''' it when Nothing. The password is copied as it stands.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest

                '容量が拡大されても小のitemは変換しません。
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest

        End Function
    End Class
End Namespace
