' Converts a V72 weekly timer admin setting into its V66s counterpart by copying field values into
' a V66s object, which is created only when the caller passes none. ConvertItem drives the
' conversion. It copies the enable flag and rebuilds the per-day schedule list through
' ConvertList. It hands the lunch break and overtime blocks to ConvertLunchTime and
' ConvertOverTime, which fill any existing destination objects in place. No converter checks
' source for null, so source and its nested objects must be present.
Namespace V72toV66s.Admin
    ''' <summary>
    ''' Weeklyタイマー設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Weeklyタイマー設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so a newly created object is written back to the caller's variable as
            ' well as returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                '制御部情報変換
                .IsEnable = source.IsEnable
                ' Both branches install a new collection, so the list dest held before is always
                ' replaced rather than merged. With zero source entries the result is an empty
                ' list, not Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    '制御部 数量が0の時は、空配列を生成
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current .LunchTime is passed as the destination, so an existing object is
                ' filled in place and is created only when it is Nothing. The same holds for
                ' OverTime below.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' No Permission object is created here, so dest.Permission must already exist or
                ' these assignments throw.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 制御部情報変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ' Always returns a new collection in which entry i is built from entry i of
            ' sourceList, so order and count carry over. For example, seven daily entries give
            ' seven entries in the same order.
            Dim retList As New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim destItem As New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destItem

                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' The OnTime and OffTime objects of the new setting are filled field by field,
                    ' so they must already exist once the setting is constructed.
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
                retList.Add(destItem)
            Next
            Return retList
        End Function

        ''' <summary>
        ''' 昼休み
        ''' </summary>
        ''' <param name="source"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            ' Copies the enable flag and both time points field by field. Hour, minute and GMT
            ' direction pass through unchanged, with no range checks.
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
        ''' 残業パスワード設定
        ''' </summary>
        ''' <param name="source"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            ' The password is copied as-is together with both enable flags, with no transformation
            ' between versions.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
