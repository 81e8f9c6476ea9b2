' Copies the weekly power timer configuration from V71 into V515s objects. ConvertItem fills or
' creates the target and replaces its per-day setting list through ConvertList. It hands the
' lunch-time and overtime parts to their own converters, passing the target's existing members so
' they are filled in place. Times are copied field by field, with no change to hour, minute or GMT
' direction.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports V515s = DRADEVIO.bt.psa.v4.DataObjectV515s
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V71toV515s.Admin
''' <summary>
''' Converts the weekly power timer settings from V71 to V515s.
''' </summary>
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As V71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V515s.Device.AdminSetting.Permanent.CWeeklyTimer) As V515s.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so an object created here is also stored in the caller's variable.
        If dest Is Nothing Then dest = New V515s.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest

            '********** IsEnable **********
            .IsEnable = source.IsEnable

            '********** WeeklyTimerSettingList **********
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' Either branch replaces the whole list on dest, so settings already in it are
                ' dropped; an empty source gives an empty new collection.
                .WeeklyTimerSettingList = New V515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            '********** LunchTime **********
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            '********** OverTime **********
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            '********** Permission **********
            With .Permission
                ' Permission is written member by member into the object dest already holds, so
                ' dest.Permission must not be Nothing here.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With
        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As V71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim index As Integer = 0

        ' The function name serves as the result variable, and this collection is what gets
        ' returned when the loop ends.
        ConvertList = New V515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Items are converted in source order, so item 0 in V71 becomes item 0 in V515s.
        For index = 0 To sourceList.Count - 1

            ' This is declared inside the loop, so each Add receives a different instance.
            Dim desc As New V515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With desc

                .IsEnable = sourceList.Item(index).IsEnable
                .Week = sourceList.Item(index).Week

                ' OnTime and OffTime are edited in place, so a new setting object must already
                ' contain both.
                With .OnTime
                    .Enable = sourceList.Item(index).OnTime.Enable
                    .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                    .Hour = sourceList.Item(index).OnTime.Hour
                    .Minute = sourceList.Item(index).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(index).OffTime.Enable
                    .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                    .Hour = sourceList.Item(index).OffTime.Hour
                    .Minute = sourceList.Item(index).OffTime.Minute
                End With

            End With

            'add to list
            ConvertList.Add(desc)

        Next

    End Function

    Public Shared Function ConvertLunchTime(ByVal source As V71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V515s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V515s.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' When ConvertItem passes its current LunchTime and that is Nothing, a new one is made;
        ' otherwise the existing object is updated and returned.
        If dest Is Nothing Then
            dest = New V515s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As V71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V515s.Device.AdminSetting.Permanent.Parameter.COverTime) As V515s.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New V515s.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        ' The object is updated in place, so when ConvertItem assigns the result it stores the
        ' same instance back.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

End Class
End Namespace
