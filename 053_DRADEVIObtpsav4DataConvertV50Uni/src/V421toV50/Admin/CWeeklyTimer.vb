' Copies a V421 weekly-timer admin setting into the V50 object model. ConvertItem is the entry
' point. It fills the destination, hands the per-day schedule list to ConvertList, and hands the
' lunch and overtime blocks to ConvertLunchTime and ConvertOverTime. For those two blocks it
' passes the destination's current sub-objects so they are updated in place when present. Each
' dest parameter is ByRef and is replaced with a new object when it is Nothing, so the caller's
' variable and the return value refer to the same object. All four methods are Shared and keep no
' state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports Obj421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports Obj50 = DRADEVIO.bt.psa.v4.DataObjectV50
Namespace V421toV50.Admin
Public Class CWeeklyTimer

#Region "Public Method"
    ''' <summary>
    ''' WeeklyTimerの変換を行う
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As Obj421.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                        ByRef dest As Obj50.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                        As Obj50.Device.AdminSetting.Permanent.CWeeklyTimer
        ' A Nothing destination is replaced here, and because dest is ByRef the caller's own
        ' variable now points at the new object.
        If dest Is Nothing Then
            dest = New Obj50.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' The source list must not be Nothing, since Count is read directly. Both branches
            ' replace the destination's existing list with a new collection rather than merging
            ' into it, so a source with zero entries leaves dest with an empty list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New Obj50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing .LunchTime as the ByRef argument lets the existing V50 object be updated in
            ' place; if it is Nothing, the newly created one is written back to the property.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is written into rather than replaced, so it must already exist on dest,
            ' and source.Permission must not be Nothing.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Returns a new collection with one new V50 setting per source item, in source order. Each
    ''' item's OnTime and OffTime are copied field by field (enable flag, GMT direction, hour,
    ''' minute) into the new setting's own sub-objects, which must exist after construction. An
    ''' empty source gives an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As Obj421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                    As Obj50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim index As Integer = 0
        Dim objDest As New Obj50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For index = 0 To sourceList.Count - 1
            Dim objSetting As New Obj50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With objSetting
                .IsEnable = sourceList.Item(index).IsEnable
                .Week = sourceList.Item(index).Week
                With .OnTime
                    ' sourceList(index) goes through the collection's default Item property, the
                    ' same element as sourceList.Item(index) above.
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

            objDest.Add(objSetting)
        Next

        Return objDest
    End Function

    ''' <summary>
    ''' LunchTimeの変換を行う
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As Obj421.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                         ByRef dest As Obj50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As Obj50.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same ByRef pattern as ConvertItem: a missing destination is created and also handed back
        ' through the argument.
        If dest Is Nothing Then
            dest = New Obj50.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' OverTimeの変換を行う
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As Obj421.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As Obj50.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                        As Obj50.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New Obj50.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The overtime password is carried across unchanged, together with its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
