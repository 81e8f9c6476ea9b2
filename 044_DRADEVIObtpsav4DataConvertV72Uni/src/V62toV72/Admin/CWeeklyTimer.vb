' Converts a V62 weekly timer admin setting into the matching V72 objects by copying it field by
' field. ConvertItem fills either a destination it is given or a new one. It hands the schedule
' list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime,
' which also reuse a destination when one is passed. The methods share no state, and each reads
' only its source argument.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter

Namespace V62toV72.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Because dest is ByRef, a caller's variable that holds Nothing receives the newly created
    ''' object, and the same reference is also returned. The code dereferences source and its nested
    ''' LunchTime, OverTime and Permission members without checks, so none of them may be Nothing.
    ''' The destination's Permission object is written into directly, so it must also exist.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing) _
                                             As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
        End If


        '更新代入（Listは次の処理で）
        With dest
            .IsEnable = source.IsEnable

            ' Both branches replace the destination list outright with a new collection, so items
            ' already in dest are discarded rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing the destination's current LunchTime lets the converter update that nested
            ' object in place. If it is Nothing, a new one is created, and the returned reference
            ' is assigned back either way.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new collection with one new V72 item per source item, in index order; for example,
    ''' three source settings become items 0 to 2. The source list must not be Nothing, and an empty
    ''' list yields an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim intCnt As Integer = 0
        Dim objList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For intCnt = 0 To sourceList.Count - 1
            Dim WeeklyTimerSetting As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            WeeklyTimerSetting.IsEnable = sourceList(intCnt).IsEnable
            WeeklyTimerSetting.Week = sourceList(intCnt).Week
            With WeeklyTimerSetting
                ' OnTime and OffTime are written into on the freshly constructed item, so they
                ' must already exist after construction.
                With .OnTime
                    .Enable = sourceList(intCnt).OnTime.Enable
                    .GmtDirection = sourceList(intCnt).OnTime.GmtDirection
                    .Hour = sourceList(intCnt).OnTime.Hour
                    .Minute = sourceList(intCnt).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(intCnt).OffTime.Enable
                    .GmtDirection = sourceList(intCnt).OffTime.GmtDirection
                    .Hour = sourceList(intCnt).OffTime.Hour
                    .Minute = sourceList(intCnt).OffTime.Minute
                End With
            End With
            objList.Add(WeeklyTimerSetting)
        Next

        Return objList

    End Function

    ''' <summary>
    ''' Uses the same reuse-or-create pattern as ConvertItem and copies the on and off times field
    ''' by field. Source and both of its time members must be non-Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as stored in the V62 object, with no transformation.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

End Class
End Namespace
