' Converts V322 weekly timer administration settings into V611 objects. ConvertItem copies the
' enable flag, replaces the timer list with one built by ConvertList and passes the lunch-time and
' overtime sub-objects of dest through their own converters. Each of those converters fills an
' object it is given, or a new one when it gets Nothing. The fax and PC print permissions are
' copied last into the existing Permission object.
Imports V611Obj = DRADEVIO.bt.psa.v4.DataObjectV611
Imports V322Obj = DRADEVIO.bt.psa.v4.DataObjectV322
Imports con = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V322toV611.Common.CCommon
Imports enumV611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace V322toV611.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem( _
            ByVal source As V322Obj.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As V611Obj.Device.AdminSetting.Permanent.CWeeklyTimer) _
            As V611Obj.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New V611Obj.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' Both branches install a new collection, so any timer entries already on dest are
            ' discarded. An empty source gets an empty collection without calling ConvertList.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New V611Obj.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' dest's current LunchTime is handed in so it is updated in place. If it is Nothing, a
            ' new object is created and the result is assigned back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList( _
        ByVal source As V322Obj.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V611Obj.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim intIndex As Integer = 0

        Dim list As New V611Obj.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim value As V611Obj.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' Produces one new V611 setting per source entry in the same order, so 7 source entries
        ' give 7 in the result. The OnTime and OffTime sub-objects of a newly constructed setting
        ' must already exist for the nested With blocks to work.
        For intIndex = 0 To source.Count - 1
            value = New V611Obj.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With value
                .IsEnable = source.Item(intIndex).IsEnable
                .Week = source.Item(intIndex).Week
                With .OnTime
                    .Enable = source.Item(intIndex).OnTime.Enable
                    .GmtDirection = source.Item(intIndex).OnTime.GmtDirection
                    .Hour = source.Item(intIndex).OnTime.Hour
                    .Minute = source.Item(intIndex).OnTime.Minute
                End With
                With .OffTime
                    .Enable = source.Item(intIndex).OffTime.Enable
                    .GmtDirection = source.Item(intIndex).OffTime.GmtDirection
                    .Hour = source.Item(intIndex).OffTime.Hour
                    .Minute = source.Item(intIndex).OffTime.Minute
                End With
            End With
            list.Add(value)
        Next intIndex

        Return list

    End Function

    Public Shared Function ConvertLunchTime( _
            ByVal source As V322Obj.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
             ByRef dest As V611Obj.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
             As V611Obj.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' When dest is Nothing a new lunch-time object is created, and its OnTime and OffTime
        ' sub-objects must exist after construction.
        If dest Is Nothing Then
            dest = New V611Obj.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    Public Shared Function ConvertOverTime( _
            ByVal source As V322Obj.Device.AdminSetting.Permanent.Parameter.COverTime, _
             ByRef dest As V611Obj.Device.AdminSetting.Permanent.Parameter.COverTime) _
             As V611Obj.Device.AdminSetting.Permanent.Parameter.COverTime
        ' When dest is Nothing a new overtime object is created. Otherwise the given object is
        ' updated and returned.
        If dest Is Nothing Then
            dest = New V611Obj.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password is assigned unchanged alongside its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
