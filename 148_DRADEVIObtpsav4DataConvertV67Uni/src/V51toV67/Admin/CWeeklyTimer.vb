' Converts the weekly timer admin settings from the V51 data objects into their V67 counterparts.
' ConvertItem is the entry point. It fills a supplied or newly created destination, rebuilds the
' schedule list through ConvertList, and passes the lunch-time and over-time parts to
' ConvertLunchTime and ConvertOverTime. Those two also reuse or create their destination. Each
' converter copies field by field and returns the object it filled.
Imports System
Imports BizDevice = DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports Dest = DRADEVIO.bt.psa.v4.DataObjectV67.Device

Namespace V51toV67.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' WeeklyTimer情報を変換するメソッド
    ''' </summary>
    ''' <param name="source">変換元にあたるCWeeklyTimerオブジェクト</param>
    ''' <param name="dest">変換先のCWeeklyTimerオブジェクト格納先</param>
    ''' <returns>変換結果CWeeklyTimerオブジェクト</returns>
    ''' <remarks>変換を行う。</remarks>
    Public Shared Function ConvertItem(ByVal source As BizDevice.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Dest.AdminSetting.Permanent.CWeeklyTimer) As Dest.AdminSetting.Permanent.CWeeklyTimer

        'DataObjectの生成
        If (dest Is Nothing) Then dest = New Dest.AdminSetting.Permanent.CWeeklyTimer()

        ' Source and its sub-objects are dereferenced without null checks, so a null source throws
        ' before any field of dest is written.
        With dest
            .IsEnable = source.IsEnable

            ' Both branches install a new collection, so entries dest already held are discarded,
            ' not merged; an empty source gives an empty list without calling ConvertList.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New Dest.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing LunchTime and OverTime of dest are handed in, so they are updated in
            ' place when present and created when Nothing, and the result is stored back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only the two print permissions are copied, and they are written into the Permission
            ' object dest already holds rather than a new one.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint

        End With

        Return dest

    End Function

    ''' <summary>
    ''' CWeeklyTimerSettingCollectionオブジェクトの変換を行う
    ''' </summary>
    ''' <param name="sourceList">変換元のCWeeklyTimerSettingCollectionオブジェクト</param>
    ''' <returns>変換を行ったCWeeklyTimerSettingCollectionを返す</returns>
    Public Shared Function ConvertList(ByVal sourceList As BizDevice.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Dest.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Builds a new collection with one new setting per source entry, in index order. For
        ' example, three entries run lp from 0 to 2 and give three items, and an empty source
        ' makes the loop 0 To -1 run no times.
        Dim lp As Integer = 0
        Dim resCollection As New Dest.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Dim resItem As Dest.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For lp = 0 To (sourceList.Count - 1)

            resItem = New Dest.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

            With resItem
                .IsEnable = sourceList.Item(lp).IsEnable
                .Week = sourceList.Item(lp).Week

                ' OnTime and OffTime are not replaced; their four fields are written into the
                ' objects the new setting exposes, so those must be non-null after construction.
                With .OnTime
                    .Enable = sourceList.Item(lp).OnTime.Enable
                    .GmtDirection = sourceList.Item(lp).OnTime.GmtDirection
                    .Hour = sourceList.Item(lp).OnTime.Hour
                    .Minute = sourceList.Item(lp).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(lp).OffTime.Enable
                    .GmtDirection = sourceList.Item(lp).OffTime.GmtDirection
                    .Hour = sourceList.Item(lp).OffTime.Hour
                    .Minute = sourceList.Item(lp).OffTime.Minute
                End With

            End With

            resCollection.Add(resItem)
        Next

        Return resCollection

    End Function


    ''' <summary>
    ''' CLunchTimeオブジェクトの変換を行う
    ''' </summary>
    ''' <param name="source">変換元のCLunchTimeオブジェクト</param>
    ''' <returns>変換を行ったCLunchTimeオブジェクトを返す</returns>
    ''' <remarks>変換を行う</remarks>
    Public Shared Function ConvertLunchTime(ByVal source As BizDevice.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Dest.AdminSetting.Permanent.Parameter.CLunchTime) As Dest.AdminSetting.Permanent.Parameter.CLunchTime

        'DataObjectの生成
        If (dest Is Nothing) Then dest = New Dest.AdminSetting.Permanent.Parameter.CLunchTime()

        ' Copies the enable flag and the on and off times field by field into dest, which is
        ' reused when the caller supplies one.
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
    ''' COverTimeオブジェクトの変換を行う
    ''' </summary>
    ''' <param name="source">変換元のCOverTimeオブジェクト</param>
    ''' <returns>変換を行ったCOverTimeオブジェクトを返す</returns>
    ''' <remarks>変換を行う</remarks>
    Public Shared Function ConvertOverTime(ByVal source As BizDevice.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Dest.AdminSetting.Permanent.Parameter.COverTime) As Dest.AdminSetting.Permanent.Parameter.COverTime

        'DataObjectの生成
        If (dest Is Nothing) Then dest = New Dest.AdminSetting.Permanent.Parameter.COverTime()

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

End Class
End Namespace
