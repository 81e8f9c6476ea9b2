' Copies a version 54 weekly timer admin setting into its version 55 counterpart, field by field.
' ConvertItem is the entry point. It fills the enable flag and the print permissions itself, and
' hands the per-day schedule list, lunch time and overtime parts to ConvertList, ConvertLunchTime
' and ConvertOverTime. The converters that take a ByRef destination create it when it is Nothing
' and return that same object. A caller can therefore pass an existing V55 object to be filled in
' place, or pass Nothing and use the return value. No source object is modified.
Imports v54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V54toV55.Admin
    '----------------------------------------------------------------------
    ' CWeeklyTimerクラスを共通データオブジェクトにコンバート
    '----------------------------------------------------------------------
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Fills dest from source and returns dest. When dest is Nothing, a new object is created
        ''' and also written back to the caller's variable through ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v54.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As V55.Device.AdminSetting.Permanent.CWeeklyTimer) As V55.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New V55.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                ' Both branches leave a new V55 collection that shares no entry object with the
                ' source; an empty source list gives an empty collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed ByRef, so an existing V55 instance is filled and
                ' kept, while Nothing is replaced by a new one; OverTime on the next line works
                ' the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)


                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new collection with one new V55 entry per source entry, in the same order; for
        ''' example, three source entries at indexes 0 to 2 are added as three entries at 0 to 2.
        ''' Each entry's on and off times are copied as enable flag, GMT direction, hour and minute,
        ''' with no range check or conversion.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ret As V55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim item As V55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ret = New V55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                item = New V55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    'On
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute

                    End With
                    'Off

                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute

                    End With

                End With
                ret.Add(item)
            Next
            Return ret

        End Function
        ''' <summary>
        ''' Copies the lunch break enable flag and, for both its on and off times, the same four
        ''' time fields that ConvertList copies for a schedule entry.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v54.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As V55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V55.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then dest = New V55.Device.AdminSetting.Permanent.Parameter.CLunchTime

            With dest
                .IsEnable = source.IsEnable
                'On
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute

                End With
                'Off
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
        ''' Copies the overtime enable flag, password and password enable flag unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v54.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As V55.Device.AdminSetting.Permanent.Parameter.COverTime) As V55.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New V55.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function
    End Class
End Namespace
