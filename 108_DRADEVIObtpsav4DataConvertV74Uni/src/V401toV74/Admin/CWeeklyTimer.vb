' Converts weekly-timer administration settings from the V401 data objects into their V74
' counterparts. ConvertItem is the entry point: it copies the top-level flags, then hands the
' per-day timer list to ConvertList and the lunch-time and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Each routine fills an existing destination object when one is given and builds
' a new one otherwise. Nothing is shared between calls. None of the routines checks the source or
' its nested objects for Nothing, so a missing part of the source raises an exception.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent

Namespace V401toV74.Admin

    ''' <summary>
    ''' CWeeklyTimerのデータコンバートクラス
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' CWeeklyTimerのオブジェクトデータを変換する。
        ''' </summary>
        ''' <param name="source">変換前オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V74.Device.AdminSetting.Permanent.CWeeklyTimer) As V74.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Only a Nothing destination is replaced with a new object. A destination passed in is
            ' overwritten field by field, and because the parameter is ByRef the caller sees the
            ' same instance that is returned.
            If (dest Is Nothing) Then
                dest = New V74.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty V74 collection without going through
                ' ConvertList. Either way the destination list is replaced, so any entries it held
                ' before are dropped.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime and OverTime objects are handed to the
                ' helpers so that they are refilled in place when present. The helpers' return
                ' value is written back, which covers the case where they were Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the two print permissions are copied. The code writes into the Permission
                ' object that dest already holds and never creates one.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function

        ''' <summary>
        ''' リストデータを変換する。
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim outputCollection As New V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Entries are copied in source order, so index i in the result matches index i in the
            ' source. With a count of 0 the loop does not run and an empty collection is returned.
            For i = 0 To sourceList.Count - 1
                ' A new V74 setting is built for every entry, so the output never shares setting
                ' objects with the source.
                Dim addItem As New V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                addItem.IsEnable = sourceList(i).IsEnable
                addItem.Week = sourceList(i).Week

                With addItem
                    ' The OnTime and OffTime objects that the new setting already holds are filled
                    ' field by field, including the GMT direction, hour and minute, and no unit
                    ' conversion is applied.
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
                outputCollection.Add(addItem)
            Next
            Return outputCollection
        End Function

        ''' <summary>
        ''' LunchTimeの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V74.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same fill-or-create rule as ConvertItem. The on and off times are copied
            ' field for field into the OnTime and OffTime objects that dest already holds.
            If (dest Is Nothing) Then
                dest = New V74.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        ''' <summary>
        ''' OverTimeの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V74.Device.AdminSetting.Permanent.Parameter.COverTime) As V74.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New V74.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            ' The password is copied as stored, together with its enable flag.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class

End Namespace
