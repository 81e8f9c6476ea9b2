' Converts a V521 weekly timer setting into its V70 form by copying values field by field.
' ConvertItem is the entry point. It fills a destination that the caller supplies or that is newly
' created, and hands the per-day schedule list to ConvertList and the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime. The helpers write into the nested On and Off time objects
' that the destination already holds rather than replacing them. The V521 source is only read.
Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.CEnumDefine
Imports TSS = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Namespace V521toV70.Admin
Public Class CWeeklyTimer
#Region "変換関数 CWeeklyTimer"
    ''' <summary>
    ''' 変換先将来版CWeeklyTimer生成
    ''' </summary>
    ''' <param name="source">元データのCWeeklyTimer</param>
    ''' <returns>将来版CWeeklyTimer</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer _
                                       , ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so when the caller passes Nothing the new instance is also stored back
        ' into the caller's variable. The object returned is always this same dest.
        If dest Is Nothing Then
            dest = New DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        'nullリファレンスをなくす為に。以下でっていしていく。
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gives a fresh empty collection, which is the same result
            ' ConvertList would produce. Either branch leaves WeeklyTimerSettingList non-null and
            ' separate from the source collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing LunchTime and OverTime objects are passed as dest. They are filled in
            ' place when present and created only when they are Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only the two print permissions are copied, into the Permission object that dest
            ' already holds.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint

        End With

        Return dest
    End Function
#End Region
#Region "CWeeklyTimerSettingCollection"
    ''' <summary>
    ''' Builds a new V70 collection with one new setting for each source entry, kept in source
    ''' order. An empty source gives an empty collection. sourceList must be non-null, because Count
    ''' is read directly.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                    ) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim toList As New CWeeklyTimerSettingCollection()

        For i = 0 To sourceList.Count - 1
            Dim destCWeeklyTimerSetting As New CWeeklyTimerSetting
            destCWeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
            destCWeeklyTimerSetting.Week = sourceList(i).Week
            With destCWeeklyTimerSetting
                'コモン　タイムアクセス
                With .OnTime
                    ' Enable, GmtDirection, Hour and Minute are copied unchanged, so the V70 time
                    ' keeps the V521 values and their ranges. OffTime below follows the same
                    ' pattern.
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With
                'コモン　タイムアクセス
                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With

            End With

            toList.Add(destCWeeklyTimerSetting)
        Next
        Return toList
    End Function


#End Region
#Region "ConvertLunchTime"
    ''' <summary>
    ''' Fills dest in place with IsEnable and the four time fields of both the On and Off times.
    ''' When dest is Nothing it is created here, and ByRef makes that new instance visible to the
    ''' caller. source must be non-null.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As TSS.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        If dest Is Nothing Then
            dest = New CLunchTime
        End If
        With dest
            .IsEnable = source.IsEnable

            'コモン　タイムアクセス
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            'コモン　タイムアクセス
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
    ''' Copies the enable flag, the password and the password-enable flag as they are, with no
    ''' transformation of the password.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As TSS.COverTime, ByRef dest As COverTime) As COverTime
        If dest Is Nothing Then
            dest = New COverTime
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
