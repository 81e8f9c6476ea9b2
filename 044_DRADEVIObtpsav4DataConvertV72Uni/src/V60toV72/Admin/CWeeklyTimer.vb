' Copies a V60 weekly-timer admin setting into the V72 model. ConvertItem is the entry point: it
' fills an existing V72 object or a new one, rebuilds the day-by-day list through ConvertList, and
' passes the lunch and overtime parts to ConvertLunchTime and ConvertOverTime. Those two follow
' the same fill-or-create pattern. Every field is copied by value with no translation, so the V60
' and V72 shapes of these settings match one to one.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V60toV72.Common

Namespace V60toV72.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' データを書き換える
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            ' When the caller passes Nothing, a new object is created. Because dest is ByRef, the
            ' caller's variable is set to it, and it is also returned.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            Dim obj As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer = dest

            obj.IsEnable = source.IsEnable
            ' Both branches give obj a new collection, so any entries already held by a reused
            ' dest are discarded rather than merged. An empty source yields an empty list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                obj.WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                obj.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' obj.LunchTime is a property passed ByRef, so Visual Basic copies it in and writes
            ' the possibly created object back after the call. The returned value is then assigned
            ' again, which leaves the same object in place.
            obj.LunchTime = ConvertLunchTime(source.LunchTime, obj.LunchTime)
            obj.OverTime = ConvertOverTime(source.OverTime, obj.OverTime)
            With obj.Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

            ' Only the local alias is cleared; dest still refers to the filled object that is
            ' returned.
            obj = Nothing

            Return dest
        End Function

        ''' <summary>
        ''' リスト形式のデータを設定
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim list As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            ' Entries are converted in source order, so a source of three settings gives a V72
            ' list of three in the same positions. An empty source runs no iterations and returns
            ' an empty collection.
            For index = 0 To sourceList.Count - 1
                Dim _WeeklyTimerSetting As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                _WeeklyTimerSetting.IsEnable = sourceList(index).IsEnable
                _WeeklyTimerSetting.Week = sourceList(index).Week

                With _WeeklyTimerSetting
                    ' OnTime and OffTime are filled field by field on the objects the new setting
                    ' already holds; they are not replaced.
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With

                list.Add(_WeeklyTimerSetting)
            Next

            Return list

        End Function

        ''' <summary>
        ''' ランチタイムからのデータを設定
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same fill-or-create rule as ConvertItem: an existing V72 lunch time is overwritten
            ' in place, so the caller keeps the same instance.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            Dim obj As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime = dest
            obj.IsEnable = source.IsEnable
            With obj.OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            With obj.OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 残業時間設定からのデータを設定
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            Dim obj As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime = dest
            obj.IsEnable = source.IsEnable
            ' The password is carried over unchanged; no encoding or check is applied here.
            obj.Password = source.Password
            obj.IsPasswordEnable = source.IsPasswordEnable

            Return dest
        End Function
    End Class
End Namespace
