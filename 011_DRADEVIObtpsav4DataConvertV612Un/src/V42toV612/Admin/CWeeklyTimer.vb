' Converts the weekly power timer administration setting from the V42 data object model to the
' V612 model. ConvertItem is the entry point. It fills a caller-supplied or newly created V612
' object, rebuilds the per-day schedule list through ConvertList, and passes the lunch-time and
' over-time parts to ConvertLunchTime and ConvertOverTime. Those two helpers follow the same
' pattern as ConvertItem: they reuse the destination they are given and create one only when it is
' Nothing. ConvertList, by contrast, always builds a fresh collection. Values are copied field by
' field, with no range checks or translation.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine

Namespace V42toV612.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' CWeeklyTimerオブジェクトの変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                  ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                  As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

        ' 出力情報生成
        If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

        With dest
            .IsEnable = source.IsEnable

            'Parameter
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' The schedule list is always replaced, never merged, so any entries dest already
                ' held are discarded; an empty source list gives a new empty collection.
                .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The property is passed ByRef, so an existing LunchTime object in dest is filled in
            ' place. If the property is Nothing, VB copies the newly created object back into it,
            ' and the returned reference is assigned to it as well.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not replaced. Its two print flags are written into the object dest
            ' already holds, so that object must not be Nothing here.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        ' The caller also sees this same object through the ByRef dest argument.
        Return dest

    End Function

    ''' <summary>
    ''' CWeeklyTimerSettingCollectionオブジェクトの変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                 As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iCnt As Integer = 0
        Dim oWeeklyTimerSetting As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim oWeeklyTimerSettingCollection As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' A fresh collection is built on every call, so the result never shares a collection
        ' object with the source.
        oWeeklyTimerSettingCollection = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Items are copied in index order, so a source list of three settings yields three new
        ' settings at the same positions. With a count of zero the loop runs from 0 to -1, the
        ' body never executes, and an empty collection is returned.
        For iCnt = 0 To sourceList.Count - 1
            '曜日設定オブジェクト
            oWeeklyTimerSetting = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' The on and off times are filled field by field into the objects the new setting
            ' already holds, instead of being assigned from the source.
            With oWeeklyTimerSetting
                .IsEnable = sourceList(iCnt).IsEnable
                .Week = sourceList(iCnt).Week
                '開始時刻
                With .OnTime
                    ' GmtDirection, Hour and Minute are carried over unchanged; no time-zone or
                    ' range adjustment happens during conversion.
                    .Enable = sourceList(iCnt).OnTime.Enable
                    .GmtDirection = sourceList(iCnt).OnTime.GmtDirection
                    .Hour = sourceList(iCnt).OnTime.Hour
                    .Minute = sourceList(iCnt).OnTime.Minute
                End With
                '終了時刻
                With .OffTime
                    .Enable = sourceList(iCnt).OffTime.Enable
                    .GmtDirection = sourceList(iCnt).OffTime.GmtDirection
                    .Hour = sourceList(iCnt).OffTime.Hour
                    .Minute = sourceList(iCnt).OffTime.Minute
                End With
            End With

            oWeeklyTimerSettingCollection.Add(oWeeklyTimerSetting)
        Next

        Return oWeeklyTimerSettingCollection

    End Function

    ''' <summary>
    ''' CLunchTimeオブジェクトの変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                  ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                  As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' 出力情報生成
        If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

        With dest
            ' Like ConvertItem, this writes into the nested OnTime and OffTime objects of dest
            ' rather than replacing them.
            .IsEnable = source.IsEnable
            '開始時刻
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            '終了時刻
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
    ''' COverTimeオブジェクトの変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                  ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                  As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

        ' 出力情報生成
        If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

        With dest
            .IsEnable = source.IsEnable
            ' The password is carried over exactly as stored in the source object, together with
            ' its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

End Class
End Namespace
