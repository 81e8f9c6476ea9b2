' Converts the weekly on/off timer part of the V53 admin settings into the V74 shape by copying
' values field by field. ConvertItem is the entry point. It fills or creates the destination,
' rebuilds the per-day list through ConvertList, and hands the lunch-time and overtime blocks to
' ConvertLunchTime and ConvertOverTime. It copies the print permissions itself. Each converter
' that takes a ByRef destination creates it when Nothing and also returns it, so callers may use
' either the argument or the result. No values are translated: each target field gets the matching
' source value unchanged.
Namespace V53toV74.Admin
Public Class CWeeklyTimer
#Region "Convert"
    ''' <summary>
    ''' Convert method
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns>V4用のDeviceSettingAdminオブジェクト</returns>
    ''' <remarks>2012.10.10</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        ' A caller may pass Nothing to get a fresh V74 object. When an existing object is passed,
        ' it keeps any members this method does not overwrite.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            'WeeklyTimerSettingList
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' An empty source list gets a fresh empty V74 collection instead of going through
                ' ConvertList. Either way the destination's previous list is replaced.
                ' source.WeeklyTimerSettingList must not be Nothing, because its Count is read
                ' first.
                .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            'LuntchTime
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            'OverTime
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            'Permission
            With .Permission
                ' Permission is updated in place, so dest.Permission must already exist. LunchTime
                ' and OverTime above are different: they pass the current property ByRef, and VB
                ' copies a property argument back after the call, so a missing sub-object is
                ' created by the callee and stored.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' WeeklyTimerSetting変換処理
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        ' A new collection is always built, and entries keep the source order. For example, a
        ' source with seven day entries at indexes 0 to 6 gives seven V74 entries at the same
        ' indexes. sourceList must not be Nothing.
        Dim _list As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For i = 0 To sourceList.Count - 1
            ' Each entry is a fresh V74 object, and its OnTime and OffTime members are written
            ' into below, so they must exist once the object is constructed.
            Dim _WeeklyTimerSetting As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            _WeeklyTimerSetting.IsEnable = sourceList.Item(i).IsEnable

            _WeeklyTimerSetting.Week = sourceList.Item(i).Week

            With _WeeklyTimerSetting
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

            _list.Add(_WeeklyTimerSetting)
        Next
        Return _list
    End Function

    ''' <summary>
    ''' LunchTime変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Only the enable flag and the Enable, GmtDirection, Hour and Minute values of OnTime and
        ' OffTime are copied. Other members of a passed-in dest keep their values, and dest's
        ' OnTime and OffTime must already exist.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            .IsEnable = source.IsEnable
            'OnTime
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            'OffTime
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
    ''' OverTime変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
        ' The password and its enable flag are copied as they are, with no re-encoding. A
        ' passed-in dest keeps any other members it has.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
#End Region
End Class
End Namespace
