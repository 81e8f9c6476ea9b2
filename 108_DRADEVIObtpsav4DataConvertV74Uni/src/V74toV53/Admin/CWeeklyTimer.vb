' Converts a V74 permanent weekly-timer admin setting into its V53 form by copying it field by
' field. ConvertItem is the entry point. It fills in or creates the V53 object and hands the
' per-day schedule list to ConvertList. It passes the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime, and copies the fax and PC print permissions itself. Every
' method copies values as they are, with no range checks or remapping, so V74 and V53 values carry
' the same meaning.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace V74toV53.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef. When the caller passes Nothing, a new V53 object is created, stored back
        ''' in the caller's variable and also returned, so the caller can use either one. A dest
        ''' that is already set is filled in place.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace dest's list with a new collection, so entries already in
                ' dest never survive. An empty source list gives an empty V53 list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the property .LunchTime to a ByRef parameter makes VB write the callee's
                ' dest back into the property after the call. A missing lunch block is therefore
                ' created there, and the returned object is also assigned. The next line does the
                ' same for overtime.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written in place, not created, so dest must already hold a
                ' Permission object.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V53 collection with one setting per V74 entry, in the same index order. For
        ''' example, a source of 7 entries yields 7 settings at positions 0 to 6.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                                    As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            'Return values
            Dim retList As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            For i = 0 To sourceList.Count - 1
                Dim setting As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With setting
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' The on and off times are copied separately. Each keeps its own enable flag,
                    ' GMT direction, hour and minute unchanged, so an off time earlier than its on
                    ' time passes through as it is.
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
                retList.Add(setting)
            Next i

            Return retList
        End Function

        ''' <summary>
        ''' Same ByRef pattern as ConvertItem. A Nothing dest is replaced by a new object that the
        ''' caller also receives, and an existing dest is updated in place.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The overtime password and its enable flag are carried over verbatim, with no encoding or
        ''' validation step.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
