' Converts a V42 weekly timer admin setting into its V60 form by copying fields one to one.
' ConvertItem is the entry point: it sets the enable flag and print permissions itself, and hands
' the timer list, lunch time and overtime parts to ConvertList, ConvertLunchTime and
' ConvertOverTime. ConvertItem, ConvertLunchTime and ConvertOverTime share one pattern: a
' destination that is Nothing is created and written back through the ByRef parameter, an existing
' one is filled in place, and the same object is returned, so callers may use either the return
' value or their own variable.
Imports DRADEVIO.bt.psa.v4.DataConvertV60
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace V42toV60.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                '有効設定
                .IsEnable = source.IsEnable
                'ウェークリータイマー
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches produce a freshly built collection, so any list already in
                    ' dest is replaced and never merged, and an empty source gives an empty list
                    ' rather than Nothing; the source list itself must not be Nothing, since Count
                    ' is read first.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                'ランチタイム設定
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                'オーバータイム設定
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                'プリント設定
                With .Permission
                    ' Permission is updated member by member rather than replaced, so
                    ' dest.Permission and source.Permission must both already exist; only FaxPrint
                    ' and PcPrint are carried over.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V60 collection with one new item per source entry, visited by index from 0
        ''' to Count - 1, so output order matches source order: three entries give items from
        ''' indices 0, 1 and 2 in turn. An empty source skips the loop, because the upper bound is
        ''' -1, and yields an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _iCnt As Integer = 0
            Dim _Collection As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
            Dim _Item As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = Nothing
            _Collection = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For _iCnt = 0 To sourceList.Count - 1
                _Item = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With _Item
                    '有効設定
                    .IsEnable = sourceList.Item(_iCnt).IsEnable
                    .Week = sourceList.Item(_iCnt).Week
                    ' OnTime and OffTime are written into rather than assigned, so the new item
                    ' must already hold both objects right after construction; Enable,
                    ' GmtDirection, Hour and Minute are copied without range checks.
                    With .OnTime
                        .Enable = sourceList.Item(_iCnt).OnTime.Enable
                        .GmtDirection = sourceList.Item(_iCnt).OnTime.GmtDirection
                        .Hour = sourceList.Item(_iCnt).OnTime.Hour
                        .Minute = sourceList.Item(_iCnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(_iCnt).OffTime.Enable
                        .GmtDirection = sourceList.Item(_iCnt).OffTime.GmtDirection
                        .Hour = sourceList.Item(_iCnt).OffTime.Hour
                        .Minute = sourceList.Item(_iCnt).OffTime.Minute
                    End With
                End With
                _Collection.Add(_Item)
            Next
            Return _Collection
        End Function

        ''' <summary>
        ''' ConvertItem passes dest.LunchTime here; VB passes a property to a ByRef parameter by
        ''' copy-in/copy-out, so an existing LunchTime object is filled in place, and a new one
        ''' created for Nothing ends up stored back in the property.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                '有効設定
                .IsEnable = source.IsEnable
                '設定値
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
        ''' Follows the same fill-or-create pattern as ConvertLunchTime; the password and its enable
        ''' flag are copied with no transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            With dest
                '有効設定
                .IsEnable = source.IsEnable
                'パスワード設定
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
