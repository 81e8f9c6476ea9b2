' Converts a V72 weekly-timer admin setting into its V40 form, field by field. ConvertItem fills
' the destination, or creates it when passed Nothing. It hands the per-day setting list to
' ConvertList and the lunch and over-time blocks to ConvertLunchTime and ConvertOverTime, and
' those two also create their destination when given Nothing. Nested objects such as Permission,
' OnTime and OffTime are written into in place, so they must already exist on the V40 objects.
' Source objects and their nested members are read without Nothing checks.
Namespace V72toV40.Admin
Public Class CWeeklyTimer


#Region " For For DataConvertPtoP "

    ''------------------------------------------------------------------------
    ''                  全部変換
    ''------------------------------------------------------------------------
    Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        ' New
        If dest Is Nothing Then
            ' Because dest is ByRef, a newly created object also reaches the caller's variable,
            ' not only the return value.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gets a fresh empty V40 collection without calling ConvertList.
            ' In both branches the destination's previous list is replaced, never merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The destination's current LunchTime is passed in, so an existing object is reused
            ' and a Nothing one is created. The returned reference is then assigned back to the
            ' property.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            ' Permission
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V40 collection holding one new setting per source entry, in source order. For
    ''' example, a source with 3 entries (indices 0 to 2) yields 3 entries.
    ''' </summary>
    Public Shared Function ConvertList( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
        ) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destlist As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Dim WeeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' For an empty list Count - 1 is -1, so the loop body never runs and an empty collection
        ' is returned.
        For i = 0 To sourceList.Count - 1
            ' A new object is made on each pass so entries in the result never share a reference.
            WeeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            WeeklyTimerSetting.IsEnable = sourceList.Item(i).IsEnable
            WeeklyTimerSetting.Week = sourceList.Item(i).Week

            With WeeklyTimerSetting
                ' On and off times are copied component by component: enable flag, GMT direction,
                ' hour and minute. Values pass through unchanged, with no range check.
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

            destlist.Add(WeeklyTimerSetting)
        Next i
        Return destlist
    End Function

    'Lunch time
    Public Shared Function ConvertLunchTime( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Same create-if-Nothing pattern as ConvertItem, so the caller may pass an existing object
        ' to be overwritten in place.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

        With dest
            .IsEnable = source.IsEnable
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            ' OffTime is filled the same way as OnTime, from the source's OffTime block.
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With

        Return dest
    End Function

    'Over time
    Public Shared Function ConvertOverTime( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Creates the destination only when none is supplied; otherwise the existing object's
        ' three fields are overwritten.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as-is together with its enable flag, without any
            ' transformation.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

#End Region

End Class 'CWeeklyTimer
End Namespace
