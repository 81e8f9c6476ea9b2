' Copies V71 weekly timer settings into V41. ConvertItem fills the top-level object and hands the
' weekly list to ConvertList, the lunch block to ConvertLunchTime and the overtime block to
' ConvertOverTime. Each helper with a ByRef dest creates its target when that is Nothing and
' otherwise overwrites the existing object, so a caller can update an existing V41 object or pass
' Nothing to get a new one. The weekly list is the exception, since it is always replaced by a
' fresh collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V71toV41.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

            ' With dest ByRef, creating the object here also sets the caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                '週ごとの設定
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source still gets a new empty V41 collection, so a reused dest
                    ' loses its old list and the property is never left Nothing by this step.
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    ' Unlike the IP filter ranges, the weekly list is replaced as a whole rather
                    ' than appended to.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current property value is passed ByRef, so VB uses a temporary. The helper
                ' fills that object, or creates one if it is Nothing, and the returned object is
                ' assigned back to the property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is updated in place on the object dest already holds, and only
                ' FaxPrint and PcPrint are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        '週ごとの設定（0023以前はVB6側で変換）
        Public Shared Function ConvertList( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim model As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Each entry, enabled or not, becomes a new V41 setting in the same position; nothing
            ' is filtered or sorted.
            For i = 0 To sourceList.Count - 1
                Dim wts As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With wts
                    .IsEnable = sourceList(i).IsEnable
                    ' Week and the on and off time fields are copied unchanged, with no range
                    ' check. For example, OnTime Hour 8 and Minute 30 become V41 OnTime Hour 8 and
                    ' Minute 30 with the same GmtDirection.
                    .Week = sourceList(i).Week
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                model.Add(wts)
            Next

            Return model
        End Function

        'ランチタイム
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same ByRef pattern as ConvertItem: a Nothing target is created, otherwise the
            ' existing lunch object is overwritten field by field.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        '残業時間
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

            ' A Nothing target is created here as well, and the password value and its enable
            ' switch are copied as they are along with IsEnable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
