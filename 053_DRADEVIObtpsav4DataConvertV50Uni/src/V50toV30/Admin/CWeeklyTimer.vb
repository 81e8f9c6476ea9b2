' Converts V50 weekly timer settings into the V30 form. ConvertItem is the entry point: it copies
' the enable flag, rebuilds the per-day setting list through ConvertList, fills lunch time and
' overtime through ConvertLunchTime and ConvertOverTime, and copies the fax and PC print
' permissions. The helpers that take a ByRef dest fill an existing V30 object when one is given
' and create one otherwise, so ConvertItem reuses the sub-objects already on dest.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V50toV30.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' dest is created when it is Nothing and returned after it is filled, so the result and the
    ''' ByRef argument are the same object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                        ByRef dest As  _
                                        DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent. _
                                        CWeeklyTimer) As  _
                                        DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent. _
                                        CWeeklyTimer
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent. _
                        CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            'IS0492
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = _
                    New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent. _
                    Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)


            End If
            ' Passing dest's own LunchTime lets the helper fill the existing object, or create one
            ' if it is Nothing. The returned object is then assigned back to the property.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only the two print permissions are copied. Permission is used as it is found on dest
            ' and is not created here.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V30 collection with one new setting for each source entry, in source order. For
    ''' example, a source of 7 entries gives 7 V30 entries at the same positions. Each entry copies
    ''' the enable flag, the week value, and the on and off times field by field. An empty source
    ''' gives an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As  _
                                        DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent. _
                                        Parameter.CWeeklyTimerSettingCollection
        Dim i As Int32 = 0
        Dim item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter. _
                        CWeeklyTimerSetting
        Dim list As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent. _
                            Parameter.CWeeklyTimerSettingCollection
        For i = 0 To sourceList.Count - 1
            ' A fresh item is needed on each pass. Reusing one object would add the same reference
            ' again and again, and every entry would end up holding the last setting's values.
            item = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter. _
                                CWeeklyTimerSetting
            With item
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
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
            list.Add(item)
        Next
        Return list
    End Function

    ''' <summary>
    ''' Copies the lunch-time enable flag and its on and off times, including GMT direction, hour
    ''' and minute, into dest. It creates dest when it is Nothing and returns it.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As  _
                                        DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter. _
                                        CLunchTime) As  _
                                        DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent. _
                                            Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter. _
                                CLunchTime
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
    ''' Copies the overtime enable flag, the password and the password-enable flag into dest. It
    ''' creates dest when it is Nothing and returns it. The password value is passed through
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As  _
                                        DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent. _
                                        Parameter.COverTime) As  _
                                        DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent. _
                                        Parameter.COverTime
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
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
