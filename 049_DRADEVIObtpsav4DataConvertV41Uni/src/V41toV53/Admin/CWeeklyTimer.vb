' Converts a V41 weekly timer admin setting into its V53 counterpart by copying each field
' unchanged. ConvertItem is the entry point. It fills the destination it is given, or a new one
' when given Nothing. It rebuilds the per-day timer list through ConvertList. It passes the
' lunch-time and over-time parts, together with the destination's existing sub-objects, to
' ConvertLunchTime and ConvertOverTime. The ByRef methods share one pattern: a Nothing destination
' is replaced by a new object, the caller's variable receives it, and the same object is also
' returned.
Option Explicit On
Option Strict On
Option Infer Off
Imports DataObjectSrcV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectDestV53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V41toV53.Admin
Public Class CWeeklyTimer

#Region "Public Method"

    ''' <summary>
    ''' Admin>WeeklyTimerの单一项目変换処理
    ''' </summary>
    ''' <param name="source">变换元</param>
    ''' <param name="dest">变换先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectSrcV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectDestV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectDestV53.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, an object created here also replaces the caller's Nothing. A
        ' non-Nothing dest is updated in place, and any of its members not assigned below keep
        ' their previous values.
        If dest Is Nothing Then
            dest = New DataObjectDestV53.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The source list must not be Nothing, since Count is read. Both branches assign a new
            ' collection, so a list already on dest is discarded rather than merged. An empty
            ' source gives an empty list, just as ConvertList would.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the destination's own LunchTime lets an existing object be filled in place.
            ' If it is Nothing, a new one is created and assigned back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is written into directly without a Nothing check, so dest must already
            ' carry a Permission object.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function
#End Region

#Region "Public Method"
    ''' <summary>
    ''' Admin>WeeklyTimerListの单一IDataList変换処理
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectSrcV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Builds a new collection with one new setting per source entry, in the same order. For
        ' example, three source entries give three entries at indexes 0 to 2. An empty source
        ' makes the loop run zero times (0 To -1) and returns an empty collection.
        Dim iIndex As Integer = 0
        Dim resultList As DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        For iIndex = 0 To sourceList.Count - 1
            ' OnTime and OffTime are filled but not created here, so the new setting's constructor
            ' must supply them. Hour and minute values are copied with no range check.
            Dim dest As DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With dest
                .IsEnable = sourceList.Item(iIndex).IsEnable
                .Week = sourceList.Item(iIndex).Week
                With .OnTime
                    .Enable = sourceList.Item(iIndex).OnTime.Enable
                    .GmtDirection = sourceList.Item(iIndex).OnTime.GmtDirection
                    .Hour = sourceList.Item(iIndex).OnTime.Hour
                    .Minute = sourceList.Item(iIndex).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(iIndex).OffTime.Enable
                    .GmtDirection = sourceList.Item(iIndex).OffTime.GmtDirection
                    .Hour = sourceList.Item(iIndex).OffTime.Hour
                    .Minute = sourceList.Item(iIndex).OffTime.Minute
                End With
            End With
            resultList.Add(dest)
        Next

        Return resultList
    End Function

    ''' <summary>
    ''' Admin>LunchTimeの单一项目変换処理
    ''' </summary>
    ''' <param name="source">变换元項目</param>
    ''' <param name="dest">变换先項目</param>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectSrcV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Each time part copies Enable, GmtDirection, Hour and Minute as they stand, with no
            ' time-zone adjustment.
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
    ''' Admin>OverTimeの单一项目変换処理
    ''' </summary>
    ''' <param name="source">变换元項目</param>
    ''' <param name="dest">变换先項目</param>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectSrcV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.COverTime
        ' The password is copied verbatim together with its enable flag.
        If dest Is Nothing Then
            dest = New DataObjectDestV53.Device.AdminSetting.Permanent.Parameter.COverTime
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
