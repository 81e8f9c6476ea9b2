' Converts the weekly on/off timer admin setting from the V401 data objects into the V612 ones.
' ConvertItem is the entry point: it copies the top-level flag and the print permissions itself,
' and hands the per-day timer list, lunch break and overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. The item, lunch and overtime converters take an optional
' destination by reference. They fill it in place when one is given, create it when it is Nothing,
' and also return it, so a caller may use either the argument or the result.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter

Namespace V401toV612.Admin

    Public Class CWeeklyTimer

#Region "Private Const Member"

#End Region

#Region "Public Function"

        ''' <summary>
        ''' Copies source into dest, creating dest when it is Nothing. Source and its nested list,
        ''' LunchTime, OverTime and Permission are read without checks, so all must be non-null.
        ''' Dest's Permission object is assigned into, not created here, so it must already exist on
        ''' dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches install a fresh collection, so any entries dest already held are
                ' dropped rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing dest's existing nested object lets the helper update it in place. When
                ' that object is Nothing, the helper creates one, and the returned object is
                ' stored back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V612 collection with one new setting per source entry, in the same order,
        ''' copying the on and off times field by field. For example, a source of three entries
        ''' yields three entries at indexes 0 to 2, and an empty source yields an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As Parameter.CWeeklyTimerSettingCollection = New Parameter.CWeeklyTimerSettingCollection
            Dim weeklyTimerSetting As Parameter.CWeeklyTimerSetting

            For i = 0 To sourceList.Count - 1
                weeklyTimerSetting = New Parameter.CWeeklyTimerSetting
                With weeklyTimerSetting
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

                destList.Add(weeklyTimerSetting)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Follows the same reuse-or-create pattern as ConvertItem. Only IsEnable and the four
        ''' fields of OnTime and OffTime are copied, so any other members of an existing dest keep
        ''' their values.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime flag and its password settings unchanged; the password value is not
        ''' transformed.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

#End Region

    End Class


End Namespace
