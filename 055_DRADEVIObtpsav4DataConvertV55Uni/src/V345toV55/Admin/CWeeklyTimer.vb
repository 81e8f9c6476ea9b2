' Converts a V345 weekly timer admin setting into its V55 form by copying every field one to one,
' with no value changed. ConvertItem is the entry point: it fills a dest object that the caller
' supplies or that it creates, rebuilds the per-day setting list through ConvertList, and hands
' the lunch and overtime parts to ConvertLunchTime and ConvertOverTime. It passes dest's current
' sub-objects to those two methods, so existing instances are reused and new ones are made only
' when missing. Because dest is ByRef, a Nothing passed in is replaced in the caller's variable
' and is also returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V345toV55.Admin
    Public Class CWeeklyTimer


        ''' <summary>
        ''' Weekly Timer
        ''' </summary>
        ''' <param name="source">Weekly Timer定義のV345型</param>
        ''' <returns>Weekly Timer定義のV55型</returns>
        ''' <remarks>Weekly Timer定義のV345型データをV55型へ変換する</remarks>
        Public Shared Function ConvertItem( _
             ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, _
             ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Reusing a supplied dest means only the fields assigned below are overwritten, and
            ' any other V55 property keeps its prior value.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            'Permanent
            With dest
                .IsEnable = source.IsEnable
                ' ConvertList would also return a new empty collection for zero items, so both
                ' branches give dest a fresh list and never merge with its old one. The source
                ' list must not be Nothing, because Count is read without a check.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' dest's LunchTime goes in ByRef, so a missing one is created inside
                ' ConvertLunchTime. The result is assigned back, and either way dest ends up
                ' holding the filled instance.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest must already hold one, and so must the
                ' source.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        ''' <summary>
        ''' WeeklyTimerを変換する（リスト変換用）
        ''' </summary>
        ''' <param name="sourceList">WeeklyTimer設定リストのV345型</param>
        ''' <returns>WeeklyTimer設定リストのV55型</returns>
        ''' <remarks>設定リストをV345型からV55型に変換します</remarks>
        Public Shared Function ConvertList( _
                ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                    As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The loop writes index i of the source into position i of the new collection, so
            ' order is kept. For example, seven source entries become seven V55 entries in the
            ' same order.
            Dim i As Integer = 0
            Dim ItemList As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim Item As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                ' Each element gets a new V55 object, so the result shares no instances with the
                ' source.
                Item = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With Item
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' OnTime and OffTime are written into rather than created, so they must
                    ' already exist on a new item. On the source side they must not be Nothing.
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
                ItemList.Add(Item)
            Next i
            Return ItemList

        End Function

        ''' <summary>
        ''' Lunch Timeを変換する
        ''' </summary>
        ''' <param name="source">Lunch Time定義のV345型</param>
        ''' <returns>Lunch Time定義のV55型</returns>
        ''' <remarks>Lunch Time定義のV345型データをV55型へ変換する</remarks>
        Public Shared Function ConvertLunchTime( _
             ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
             ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' A supplied LunchTime is updated in place, which keeps the same instance that the
            ' caller's dest already references.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            'Permanent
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
        ''' Over Time定義を変換する
        ''' </summary>
        ''' <param name="source">Over Time定義のV345型</param>
        ''' <returns>Over Time定義のV55型</returns>
        ''' <remarks>Over Time定義のV345型データをV55型へ変換する</remarks>
        Public Shared Function ConvertOverTime( _
             ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, _
             ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Like ConvertLunchTime, this reuses a supplied instance and creates one only when
            ' dest is Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            'Permanent
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied exactly as stored, with no transformation between
                ' versions.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
