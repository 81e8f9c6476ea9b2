' Copies a V5.21 weekly timer configuration into V5.3 objects without altering any value.
' ConvertItem drives the work. It copies the enable flag and permission flags, replaces the
' schedule list with a fresh one built by ConvertList, and delegates the lunch-time and overtime
' parts to ConvertLunchTime and ConvertOverTime. Those two receive the destination's current
' sub-object and fill it in place. Every method taking a ByRef destination accepts Nothing and
' then creates the object itself, so callers may start from Nothing or from an existing object.
Imports DataObjectV521 = DRADEVIO.bt.psa.v4.DataObjectV521
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V521toV53.Admin

	''' <summary>
	''' ウィークリータイマー クラス変換
	''' </summary>
	''' <remarks>
	''' V5.21のウィークリータイマー設定をV5.3のクラスにコンバートする
	''' </remarks>
	Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Since dest is ByRef, a newly created object also updates the caller's variable, and
            ' that same reference is what the method returns.
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch assigns a new collection, discarding any entries dest already
                ' held. ConvertList would give the same empty result for an empty source. The
                ' source list must not be Nothing, because Count is read unconditionally.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' VB passes the property ByRef by copying it in and back out. A Nothing
                ' dest.LunchTime is therefore replaced by the object ConvertLunchTime allocates,
                ' through both the copy-back and this assignment.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' This method does not create dest.Permission, so the object must already exist on
                ' dest.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim result As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            result = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            Dim item As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Each source entry becomes one new V5.3 entry, preserving order. Four source entries
            ' give index 0 to 3 and four result items; an empty source gives an empty result.
            For index = 0 To sourceList.Count - 1
                item = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With item
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week

                    ' The on and off time sub-objects of the newly constructed item are filled in
                    ' place, so they must exist right after construction. Hour and minute values
                    ' pass through unchecked.
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With
                result.Add(item)
            Next

            Return result
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            ' Values are written into the OnTime and OffTime objects already on dest, which
            ' therefore must not be Nothing.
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            ' The password is transferred exactly as stored, along with the flag controlling
            ' whether it is used.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

	End Class
End Namespace
