' Converts a V421 weekly timer setting into the V422 type. ConvertItem is the entry point: it
' fills the V422 object the caller passes, or a new one when that is Nothing. It then hands the
' daily schedule to ConvertList, and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime, which follow the same fill-or-create pattern. Values are copied field by field
' without any change of meaning.
Imports DRADEVIO.bt.psa.v4

Namespace V421toV422.Admin
Public Class CWeeklyTimer

    '*****************************************
    ''' <summary>
    ''' WeeklyTimerをV421からV422へ変換する
    ''' </summary>
    ''' <param name="source">旧WeeklyTimer</param>
    ''' <returns>新WeeklyTimer</returns>
    ''' <remarks></remarks>
    '*****************************************
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, a new object made here also becomes the caller's variable, and
        ' the same object is returned; when the caller already has one, its other members are kept
        ' and only the fields below are overwritten.
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest

            .IsEnable = source.IsEnable
            ' The schedule list is always replaced, never merged into what dest held; an empty
            ' source gives an empty new collection, which ConvertList would also return since its
            ' loop runs zero times.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing LunchTime and OverTime objects on dest are passed in so they are filled
            ' in place, or created when absent, and the result is stored back either way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so dest must already hold one; only the fax and PC
            ' print flags are copied into it.
            With .Permission

                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint

            End With

        End With

        Return dest

    End Function

    '*****************************************
    ''' <summary>
    ''' WeeklyTimerSettingCollectionをV421からV422へ変換する
    ''' </summary>
    ''' <param name="sourceList">旧WeeklyTimerSettingCollection</param>
    ''' <returns>新WeeklyTimerSettingCollection</returns>
    ''' <remarks></remarks>
    '*****************************************
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim count As Integer = 0
        Dim destList As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destItem As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' One new V422 item is added per source item in source order, so index n of the result
        ' matches index n of the source; three source settings give indices 0 to 2 and three
        ' items.
        For count = 0 To sourceList.Count - 1
            ' A fresh object on every pass keeps each added entry distinct; reusing one instance
            ' would leave every entry holding the last source item's values.
            destItem = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With destItem
                .IsEnable = sourceList(count).IsEnable
                .Week = sourceList(count).Week
                ' OnTime and OffTime are written into, not created, so a newly constructed setting
                ' must already hold both.
                With .OnTime
                    .Enable = sourceList(count).OnTime.Enable
                    .GmtDirection = sourceList(count).OnTime.GmtDirection
                    .Hour = sourceList(count).OnTime.Hour
                    .Minute = sourceList(count).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(count).OffTime.Enable
                    .GmtDirection = sourceList(count).OffTime.GmtDirection
                    .Hour = sourceList(count).OffTime.Hour
                    .Minute = sourceList(count).OffTime.Minute
                End With
            End With
            destList.Add(destItem)
        Next

        Return destList

    End Function

    '*****************************************
    ''' <summary>
    ''' LunchTimeをV421からV422へ変換する
    ''' </summary>
    ''' <param name="source">旧LunchTime</param>
    ''' <returns>新LunchTime</returns>
    ''' <remarks></remarks>
    '*****************************************
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' A Nothing dest yields a new lunch time; otherwise the given object is updated and
        ' returned.
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    '*****************************************
    ''' <summary>
    ''' OverTimeをV421からV422へ変換する
    ''' </summary>
    ''' <param name="source">旧OverTime</param>
    ''' <returns>新OverTime</returns>
    ''' <remarks></remarks>
    '*****************************************
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest

            .IsEnable = source.IsEnable
            ' The overtime password and its enable flag are copied as they are, with no check or
            ' transformation.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With

        Return dest

    End Function

End Class
End Namespace
