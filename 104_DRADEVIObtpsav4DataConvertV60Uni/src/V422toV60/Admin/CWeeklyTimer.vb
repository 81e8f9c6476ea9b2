' Converts a V4.22 weekly timer admin setting into its V6.0 form by copying values field by field.
' ConvertItem is the entry point. It fills or creates the destination, builds a fresh schedule
' list through ConvertList, and hands the destination's own lunch-time and overtime objects to
' ConvertLunchTime and ConvertOverTime to be filled. It then copies the two print permission
' flags. Each Convert function creates its destination when it is Nothing, copies values into it
' and returns that same reference. None of them checks the source for Nothing, so the source and
' its nested parts must be present.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace V422toV60.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' dest is ByRef, so when the caller's variable is Nothing, the newly created object is written
    ''' back to that variable as well as returned. An existing dest is updated in place, and any of
    ''' its values that are not copied here keep what they held before.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer

        '----
        '  オブジェクト生成チェック
        '----
        If dest Is Nothing Then
            dest = New DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        '----
        '  パラメータセット
        '----
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gets a new empty collection without calling ConvertList. Both
            ' paths give an empty collection, and in either case any list already on dest is
            ' replaced, not merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the existing .LunchTime lets ConvertLunchTime fill that object in place, or
            ' create one when it is Nothing; the returned reference is assigned back either way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is used without a Nothing check, so dest must already hold one; only the
            ' fax and PC print flags are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Returns a new collection on every call, with one new item per source entry in the same
    ''' order. sourceList must not be Nothing. A count of 0 makes the loop run from 0 To -1, which
    ''' means zero passes and an empty result.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim DestObj As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iLoop As Integer = 0

        DestObj = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        For iLoop = 0 To sourceList.Count - 1
            Dim destItem As New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With destItem
                .IsEnable = sourceList(iLoop).IsEnable
                .Week = sourceList(iLoop).Week


                '  時間設定
                With .OnTime
                    .Enable = sourceList(iLoop).OnTime.Enable
                    .GmtDirection = sourceList(iLoop).OnTime.GmtDirection
                    .Hour = sourceList(iLoop).OnTime.Hour
                    .Minute = sourceList(iLoop).OnTime.Minute
                End With

                '  時間設定
                With .OffTime
                    .Enable = sourceList(iLoop).OffTime.Enable
                    .GmtDirection = sourceList(iLoop).OffTime.GmtDirection
                    .Hour = sourceList(iLoop).OffTime.Hour
                    .Minute = sourceList(iLoop).OffTime.Minute
                End With

            End With
            DestObj.Add(destItem)
        Next
        Return DestObj

    End Function

    ''' <summary>
    ''' Same create-if-Nothing pattern as ConvertItem: the enable flag plus the on and off times are
    ''' copied into the given or new object, and that object is returned.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime

        '----
        '  オブジェクト生成チェック
        '----
        If dest Is Nothing Then
            dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

        '----
        '  パラメータセット
        '----
        With dest
            .IsEnable = source.IsEnable

            '  時間設定
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            '  時間設定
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
    ''' Copies the enable flag and the password together with its enable flag exactly as stored; the
    ''' password value is not transformed.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime

        '----
        '  オブジェクト生成チェック
        '----
        If dest Is Nothing Then
            dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        '----
        '  パラメータセット
        '----
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest


    End Function

End Class
End Namespace
