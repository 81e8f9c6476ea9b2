' Converts the V60 weekly-timer admin settings into their V66 counterparts by copying values field
' by field. ConvertItem is the entry point. It fills an existing or new V66 object, passes the day
' table to ConvertList and the lunch-break and overtime blocks to ConvertLunchTime and
' ConvertOverTime, and copies the print permissions itself. ConvertItem, ConvertLunchTime and
' ConvertOverTime all create the destination when it is Nothing, overwrite its fields and return
' it. A caller may therefore pass a target to fill, or pass Nothing and use the return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Namespace V60toV66.Admin
Public Class CWeeklyTimer
#Region "V60 TO V66"
#Region "ConvertItem"
    ''' <summary>[機能]V60クラスをV66クラスにコンバートする。</summary>
    ''' <param name="source">変換元クラス</param>
    ''' <param name="dest">変換先クラス</param>
    ''' <returns>変換先のクラス</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so a caller that passes a Nothing variable also gets the new instance
        ' written back into that variable.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gives a fresh empty V66 collection, and ConvertList would
            ' return the same, so either branch replaces whatever list dest held.
            ' source.WeeklyTimerSettingList must not be Nothing, because Count is read directly.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current .LunchTime is passed as the target so that an existing object is filled
            ' in place. If it is Nothing the helper creates one, and the returned object is
            ' assigned back either way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is written into the object dest already holds and is not created here, so
            ' dest.Permission must exist before this point.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function
#End Region
#Region "ConvertList"
    ''' <summary>[機能]曜日テーブル設定のコンバートを行う。</summary>
    ''' <param name="sourceList">変換元曜日テーブルのコレクション</param>
    ''' <returns>変換後のコレクション</returns>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0

        Dim newWeeklyList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' One V66 setting is built per source entry, in the same order. An empty source skips the
        ' loop and returns an empty collection.
        For i = 0 To sourceList.Count - 1
            Dim aWeeklyTimer As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With aWeeklyTimer
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
                ' OnTime and OffTime are filled on sub-objects of the freshly created setting, so
                ' its constructor must supply them.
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
                newWeeklyList.Add(aWeeklyTimer)
            End With
        Next
        Return newWeeklyList
    End Function
#End Region
#Region "ConvertLunchTime"
    ''' <summary>[機能]昼休み設定のコンバートを行う。</summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
#End Region
#Region "ConvertOverTime"
    ''' <summary>[機能]残業時間指定モードのコンバートを行う。</summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are carried over unchanged. Nothing is converted or
            ' checked here.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
#End Region

#End Region
End Class
End Namespace
