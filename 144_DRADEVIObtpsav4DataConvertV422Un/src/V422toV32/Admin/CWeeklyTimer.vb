' Converts a V422 weekly timer admin setting into its V32 form by copying fields one at a time.
' ConvertItem is the entry point. It reuses or creates the destination, copies the enable flag and
' rebuilds the schedule list through ConvertList. It then hands the lunch and overtime parts to
' ConvertLunchTime and ConvertOverTime, passing the destination's current sub-objects so they are
' filled in place when they already exist. Every converter here creates its destination when given
' Nothing and returns the filled object.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V422toV32.Admin

    Public Class CWeeklyTimer


        '''<summary>
        ''' CWeeklyTimer
        '''</summary>
        Public Shared Function ConvertItem( _
                            ByVal source As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V32.Device.AdminSetting.Permanent.CWeeklyTimer) _
                            As V32.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing, the new instance is written back
            ' to the caller's variable as well as returned.
            If dest Is Nothing Then
                dest = New V32.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty collection, replacing any list dest
                ' already held. A non-empty one is rebuilt by ConvertList. The source list is read
                ' without a Nothing check, so it must exist.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the property .LunchTime ByRef makes Visual Basic copy it in and write it
                ' back after the call, so a Nothing lunch time ends up replaced by the newly
                ' created one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                '$002 S
                With .Permission
                    ' Only the fax and PC print permissions are copied. The destination's
                    ' Permission object is used without a Nothing check, so it must already exist.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
                '$002 E
            End With
            'END:AddWeeklyTimerItem001A-----

            '正常/例外処理が終了時点のデータを返却

            Return dest

        End Function
        '④EndNode
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            '②-------------------------------------;
            Dim i As Integer = 0
            ' A new collection is always built, so the result never shares entries with the
            ' source. Three source settings yield three new settings in the same index order.
            Dim destList As New CWeeklyTimerSettingCollection
            '4-------------------------------------;
            For i = 0 To sourceList.Count - 1 Step 1
                ' The fresh setting's OnTime and OffTime are written without being created here,
                ' so they must be created along with the setting itself.
                Dim item As New CWeeklyTimerSetting
                With item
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
                destList.Add(item)
            Next
            '-----------------------------------------;
            '正常/例外処理が終了時点のデータを返却
            Return destList
        End Function

        ''' <summary>
        ''' Copies the enable flag and the on and off times, including their GMT direction, field by
        ''' field into an existing or newly created lunch time.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime

            If dest Is Nothing Then
                dest = New CLunchTime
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
            '正常/例外処理が終了時点のデータを返却
            Return dest

        End Function

        ''' <summary>
        ''' Copies the overtime enable flag, the password and its enable flag as they are, with no
        ''' checks on the password value.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime

            If dest Is Nothing Then
                dest = New COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            '正常/例外処理が終了時点のデータを返却

            Return dest

        End Function

    End Class
End Namespace
