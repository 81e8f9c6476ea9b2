' Converts the weekly on and off timer settings from V611 to V42: the enable flag, each weekly on
' and off time, the lunch break, overtime, and the FaxPrint and PcPrint permissions. ConvertItem
' drives the work. It replaces the setting list with a fresh collection built by ConvertList. It
' hands its existing lunch and overtime objects to ConvertLunchTime and ConvertOverTime, so they
' are reused when present. Time values are copied as they are, with no range or time-zone
' adjustment.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace V611toV42.Admin
    ''' <summary>
    '''     Device.AdminSetting.Permanent.WeeklyTimer変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        '''     Device.AdminSetting.Permanent.WeeklyTimer 1項目を変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクトへのポインタ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            ' When dest is Nothing a new timer is created, and because dest is ByRef the caller's
            ' variable receives it too.
            If (dest Is Nothing) Then dest = New bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                ' The setting list is always replaced, never merged, so any settings dest held
                ' before are dropped.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime object is passed in and filled in place, or created if it
                ' is Nothing, and the result is stored back either way. OverTime follows the same
                ' pattern.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced, so dest must already hold a Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V42 collection with one new setting per source item, keeping the source
        ''' order and count.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                           As bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim dest As New bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim set1 As bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' For an empty source the range 0 To -1 runs no times, and an empty collection comes
            ' back.
            For index = 0 To sourceList.Count - 1
                set1 = New bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With set1
                    .IsEnable = sourceList.Item(index).IsEnable
                    .Week = sourceList.Item(index).Week

                    ' OnTime and OffTime are filled in place, so a new setting must already create
                    ' them itself.
                    With .OnTime
                        .Enable = sourceList.Item(index).OnTime.Enable
                        ' GmtDirection, Hour and Minute are copied unchanged, with no check of
                        ' their ranges.
                        .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                        .Hour = sourceList.Item(index).OnTime.Hour
                        .Minute = sourceList.Item(index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(index).OffTime.Enable
                        .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                        .Hour = sourceList.Item(index).OffTime.Hour
                        .Minute = sourceList.Item(index).OffTime.Minute
                    End With
                End With

                dest.Add(set1)
            Next

            Return dest
        End Function
        ''' <summary>
        ''' Fills the given lunch-break object, or a new one when dest is Nothing, and returns that
        ''' same object.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then dest = New bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        ''' Copies the overtime flag and the password settings into the given object, or a new one,
        ''' and the password is copied as it is.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then dest = New bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
