' Copies a weekly timer admin setting from the V611 data object model into the V52 model, field by
' field. ConvertItem is the entry point. It fills or creates the destination and rebuilds the
' weekly setting list through ConvertList. It hands the lunch time and overtime parts to
' ConvertLunchTime and ConvertOverTime, which also reuse a passed destination or create one when
' it is Nothing. No value is reshaped along the way, and each target field takes the source field
' of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter

Namespace V611toV52.Admin
    Public Class CWeeklyTimer

#Region "Convert"
        ''' <summary>
        ''' The ByRef dest lets a caller supply an existing V52 object to fill. When dest is
        ''' Nothing, a new one is created and written back to the caller's variable, and the same
        ''' object is returned. source and its nested parts are read without Nothing checks.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
            End If


            With dest
                .IsEnable = source.IsEnable

                'WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list gets a fresh empty collection, and a non-empty one is
                    ' rebuilt by ConvertList, so dest always ends up with a newly created V52
                    ' collection in place of whatever it held.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed in so it is filled in place when
                ' present; assigning the result back covers the case where ConvertLunchTime had to
                ' create it.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'Permission
                With .Permission
                    ' Permission is not replaced: only FaxPrint and PcPrint are written into the
                    ' object dest already holds.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Walks the source by index, so count and order are kept: seven source entries give seven
        ''' V52 entries in the same order. OnTime and OffTime are filled inside the objects each new
        ''' setting already holds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim weekly As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                Dim temp As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With temp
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

                weekly.Add(temp)
            Next

            Return weekly

        End Function


        ''' <summary>
        ''' Uses the same reuse-or-create pattern as ConvertItem, and both times copy their four
        ''' fields unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The password and both flags are copied as they are, with no transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime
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
