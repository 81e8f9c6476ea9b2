' Copies the V42 weekly-timer administration settings into the V71 object model, field by field,
' with no value changed on the way. ConvertItem is the entry point: it sets the timer's own flag,
' rebuilds the setting list through ConvertList, and hands the lunch-time and over-time parts to
' ConvertLunchTime and ConvertOverTime. Each converter that takes a ByRef destination either fills
' the object it is given or, when that is Nothing, creates one. It returns that object both
' through the parameter and as the result.
Namespace V42toV71.Admin

Public Class CWeeklyTimer
    ''' <summary>
    ''' Every source part read here must be non-Nothing, since members are read without checks.
    ''' Fields of dest that are not written below keep their current values.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) _
            As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer


        ' Because dest is ByRef, a new object created here also reaches the caller's variable, so
        ' callers may pass Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        Dim addr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer = dest
        addr.IsEnable = source.IsEnable


        ' Both branches replace the list on dest instead of adding to it, so reusing a dest never
        ' accumulates entries.
        If source.WeeklyTimerSettingList.Count = 0 Then
            addr.WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
            addr.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        With addr
            ' The existing LunchTime and OverTime of dest are passed in to be filled in place, or
            ' created by the helper when they are Nothing, and the result is stored back on dest.
            .LunchTime = ConvertLunchTime(source.LunchTime, addr.LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, addr.OverTime)
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new collection holding one new V71 setting per source entry, in the same order, and
    ''' copies each on and off time member by member. Three entries run iTemp from 0 to 2 and give a
    ''' Count of 3. A Count of 0 sets the loop bound to -1, so the loop is skipped and an empty
    ''' collection is returned.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim iTemp As Integer = 0
        Dim objList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


        For iTemp = 0 To sourceList.Count - 1
            Dim objItem As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            objItem.IsEnable = sourceList.Item(iTemp).IsEnable
            objItem.Week = sourceList.Item(iTemp).Week

            With objItem
                With .OnTime
                    .Enable = sourceList.Item(iTemp).OnTime.Enable
                    .GmtDirection = sourceList.Item(iTemp).OnTime.GmtDirection
                    .Hour = sourceList.Item(iTemp).OnTime.Hour
                    .Minute = sourceList.Item(iTemp).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(iTemp).OffTime.Enable
                    .GmtDirection = sourceList.Item(iTemp).OffTime.GmtDirection
                    .Hour = sourceList.Item(iTemp).OffTime.Hour
                    .Minute = sourceList.Item(iTemp).OffTime.Minute
                End With
            End With

            objList.Add(objItem)
        Next

        Return objList

    End Function


    ''' <summary>
    ''' Follows the same fill-or-create pattern as ConvertItem, copying the enable flag and both the
    ''' on and off times.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        Dim addr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime = dest

        addr.IsEnable = source.IsEnable

        With addr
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
    ''' Follows the same fill-or-create pattern; the password is copied unchanged along with its
    ''' enable flags.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) _
    As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        Dim addr As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime = dest

        addr.IsEnable = source.IsEnable
        addr.Password = source.Password
        addr.IsPasswordEnable = source.IsPasswordEnable

        Return dest
    End Function
End Class

End Namespace
