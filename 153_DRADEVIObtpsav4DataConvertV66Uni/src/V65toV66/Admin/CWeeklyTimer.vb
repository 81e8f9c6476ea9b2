' Converts a weekly power timer setting from the V65 data model to the V66 model, field by field.
' ConvertItem is the entry point. It fills or creates the V66 object and rebuilds the schedule
' list through ConvertList. It passes the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime, handing over dest's own current members so they are updated in place, or
' created when absent. The three ByRef helpers share one pattern: a Nothing destination is
' replaced by a new instance, the caller's variable sees that instance, and the filled object is
' returned. Every source object and nested member read here must be non-null, or a
' NullReferenceException is thrown.
Imports System
Imports DRADEVIO.bt.psa.v4

Namespace V65toV66.Admin
Public Class CWeeklyTimer

    ''' -----------------------------------------------------------------------------
    ''' Function	 :	ConvertItem
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     ウィークリータイマーの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    ''' <remarks>
    '''   
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so when the caller passes Nothing, the new instance created here is
        ' written back to the caller's variable as well as returned.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' The schedule list is always replaced, never merged, so entries already in dest are
            ' discarded. An empty source gives a fresh empty collection; any other source is
            ' rebuilt item by item. The source list must not be Nothing because its Count is read.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current dest.LunchTime is passed ByRef, so VB copies the property out and back.
            ' If it was Nothing, ConvertLunchTime creates one. In either case the returned object
            ' is assigned here again, so the property ends up holding the filled object.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only the two print permissions are copied, and they go onto the Permission object
            ' dest already holds. No Permission is created here, so dest must already provide one.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint

        End With

        Return dest

    End Function
    ''' -----------------------------------------------------------------------------
    ''' Function	 :	ConvertList
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   変換関数
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim dest As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destUnit As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' The upper bound is Count - 1, so an empty source gives -1 and the loop body never runs,
        ' returning an empty collection. With 3 items, i takes 0, 1 and 2, and the items are added
        ' in source order.
        Dim sourceCount As Integer = sourceList.Count - 1

        For i = 0 To sourceCount

            ' A fresh setting is created for each entry, so the returned collection holds none of
            ' the source's setting objects. Its OnTime and OffTime members are written in place
            ' below, so the new object must already provide them.
            destUnit = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With destUnit
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week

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

            dest.Add(destUnit)

        Next

        Return dest

    End Function

    ''' -----------------------------------------------------------------------------
    ''' Function	 :	ConvertLunchTime
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   オブジェクトの作成を行う
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' This is the same ByRef pattern as ConvertItem: a Nothing destination becomes a new
        ' object that the caller also receives, and an existing one is overwritten field by field.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

        With dest
            .IsEnable = source.IsEnable

            ' The on and off times are written into dest's existing sub-objects, which must be
            ' present. Only the enable flag, GMT direction, hour and minute are carried over.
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
    ''' -----------------------------------------------------------------------------
    ''' Function	 :	ConvertOverTime
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''   オブジェクトの作成を行う
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
        ' The same create-if-Nothing pattern applies, so an existing overtime object in the caller
        ' keeps its identity and only these three fields change.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are carried over unchanged, with no transformation
            ' between the two versions.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
