' Maps a weekly power timer setting from the V71 model onto the V421 model. ConvertItem copies the
' enable flag and the permissions directly. It hands the per-day setting list to ConvertList, the
' lunch break to ConvertLunchTime and the overtime section to ConvertOverTime. ConvertList always
' builds a new collection. The lunch and overtime converters fill the object already on dest when
' there is one, and create it only when it is Nothing.
Namespace V71toV421.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Maps one weekly timer from the V71 model onto a V421 one. dest is ByRef, so when it is
        ''' Nothing the caller's variable receives the new instance; otherwise the existing object
        ''' is filled in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' WeeklyTimer Setting
            With dest
                .IsEnable = source.IsEnable

                ' Settings
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches give dest a new collection, so any settings it held before are
                    ' replaced, not merged. With zero source entries, ConvertList would also
                    ' return an empty collection.
                    .WeeklyTimerSettingList = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Parameter
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' The same copy-in, write-back handling applies to OverTime.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission
                With .Permission
                    ' The fax and PC print permissions are written into the Permission object that
                    ' dest already holds; no new object is created for it.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds one new V421 setting per source entry, in source order. Each copies the enable
        ''' flag, the week value, and the hour, minute, GMT direction and enable flag of both the on
        ''' time and the off time.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim idx As Integer = 0
            Dim destList As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For idx = 0 To sourceList.Count - 1
                Dim dest As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(idx).IsEnable
                    .Week = sourceList(idx).Week
                    With .OnTime
                        .Enable = sourceList(idx).OnTime.Enable
                        .GmtDirection = sourceList(idx).OnTime.GmtDirection
                        .Hour = sourceList(idx).OnTime.Hour
                        .Minute = sourceList(idx).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(idx).OffTime.Enable
                        .GmtDirection = sourceList(idx).OffTime.GmtDirection
                        .Hour = sourceList(idx).OffTime.Hour
                        .Minute = sourceList(idx).OffTime.Minute
                    End With
                End With
                destList.Add(dest)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites the enable flag and both the on and off times of dest, creating dest first
        ''' when the caller passes Nothing. All values are copied unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, password and password-enable flag into dest without any
        ''' transformation, creating dest first when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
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
