' Converts a weekly on/off timer admin setting from the V42 data objects to the V70 ones by
' copying values field by field. ConvertItem is the entry point. It fills or creates the
' destination and rebuilds the schedule list through ConvertList. It passes the lunch-time and
' overtime parts to ConvertLunchTime and ConvertOverTime along with the destination's current
' sub-objects, so those are filled in place, or created when Nothing. Source objects and their
' nested parts are read without Nothing checks, so the caller must pass a fully populated V42
' setting.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
#End Region
Namespace V42toV70.Admin
Public Class CWeeklyTimer


#Region "function"
#Region "CWeeklyTimer"
    ''' <summary>
    ''' CWeeklyTimer ConvertItem
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, a Nothing argument is replaced by a new V70 object that the
        ' caller's variable also receives, and that same instance is what the function returns.
        If dest Is Nothing Then
            dest = New DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            '-------------------------------IsEnable
            .IsEnable = source.IsEnable

            '-------------------------------WeeklyTimerSettingList
            If (source.WeeklyTimerSettingList.Count() = 0) Then
                ' An empty source list gives a fresh empty collection. ConvertList would give the
                ' same for zero items, so in either branch dest never keeps the list it held
                ' before.
                .WeeklyTimerSettingList = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                ' The converted list replaces dest's list wholesale instead of being merged into
                ' it.
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            '-------------------------------LunchTime
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            '-------------------------------OverTime
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            '-------------------------------Permission
            With .Permission
                ' Permission is not replaced. Its two flags are written into dest's existing
                ' Permission object, which therefore must be non-Nothing when dest is passed in.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function
#End Region

#Region "ConvertList"
    ''' <summary>
    ''' ConvertList
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim count As Integer = 0
        ' A new collection is built on every call, and each entry added to it is a newly created
        ' object, so the result shares no setting objects with the source list.
        Dim weeklyTimerSettingListDest As New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The bounds run from 0 to Count - 1. Three source entries give count 0, 1, 2. An empty
        ' list gives 0 To -1, so the body never runs and an empty collection is returned.
        For count = 0 To sourceList.Count() - 1

            '-------------------------------CWeeklyTimerSetting
            Dim tmpWeeklyTimerSetting As New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Only IsEnable, Week and the two time blocks are carried over from each source entry
            ' into the new V70 setting.
            tmpWeeklyTimerSetting.IsEnable = sourceList.Item(count).IsEnable

            tmpWeeklyTimerSetting.Week = sourceList.Item(count).Week
            '---------------------------------End


            With tmpWeeklyTimerSetting
                '-------------------------------CCommonTimeAccessValue
                With .OnTime
                    ' The new setting's OnTime object is written directly, so it must already
                    ' exist after construction. The four values are copied unchanged, with no
                    ' range check on hour or minute.
                    .Enable = sourceList.Item(count).OnTime.Enable
                    .GmtDirection = sourceList.Item(count).OnTime.GmtDirection
                    .Hour = sourceList.Item(count).OnTime.Hour
                    .Minute = sourceList.Item(count).OnTime.Minute
                End With

                'OffTime
                With .OffTime
                    ' OffTime follows the same rule as OnTime: it must exist on the new setting,
                    ' and its four values are copied unchanged.
                    .Enable = sourceList.Item(count).OffTime.Enable
                    .GmtDirection = sourceList.Item(count).OffTime.GmtDirection
                    .Hour = sourceList.Item(count).OffTime.Hour
                    .Minute = sourceList.Item(count).OffTime.Minute
                End With
                '------------------End

                weeklyTimerSettingListDest.Add(tmpWeeklyTimerSetting)

            End With
        Next

        Return weeklyTimerSettingListDest
    End Function
#End Region

#Region "ConvertLunchTime"
    ''' <summary>
    ''' CLunchTime ConvertItem
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Same ByRef pattern as ConvertItem: a Nothing dest is created here and handed back both
        ' through the argument and as the return value.
        If dest Is Nothing Then
            dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            '-------------------------------IsEnable
            .IsEnable = source.IsEnable

            'OnTime
            With .OnTime
                ' Values go into dest's existing OnTime and OffTime objects, so both must be
                ' non-Nothing when a dest is passed in.
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            'OffTime
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With

        End With

        Return dest
    End Function
#End Region

#Region "ConvertOverTime"
    ''' <summary>
    ''' COverTime ConvertItem
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Same ByRef pattern: a Nothing dest is created here, and the caller's variable receives
        ' the new object.
        If dest Is Nothing Then
            dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        ' All three values, including the password, are copied unchanged into dest.
        With dest
            '------------------IsEnable
            .IsEnable = source.IsEnable

            '------------------Password
            .Password = source.Password

            '------------------IsPasswordEnable
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
#End Region
#End Region

End Class
End Namespace
