' Converts V40 weekly timer settings to V74. ConvertItem fills dest in place, creating it when
' Nothing, and rebuilds the weekly list through ConvertList. It passes dest's existing lunch-time
' and over-time objects to ConvertLunchTime and ConvertOverTime, so those objects are updated
' rather than replaced.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V40toV74.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As V40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V74.Device.AdminSetting.Permanent.CWeeklyTimer) As V74.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New V74.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            ' On/Off
            .IsEnable = source.IsEnable

            ' WeeklyTimerList
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' The weekly list is always replaced, never merged. An empty source gives a new
                ' empty collection, and otherwise ConvertList builds a fresh one, so old V74
                ' entries are dropped either way.
                .WeeklyTimerSettingList = New V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If


            ' LunchTimer
            .LunchTime = ConvertLunchTime(source.LunchTime, dest.LunchTime)

            ' OverTimer
            .OverTime = ConvertOverTime(source.OverTime, dest.OverTime)

            ' Permission
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iCount As Integer = 0
        Dim newDestData As New V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim newWeeklyTimerSetting As V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' Creates one new V74 setting for each source entry and adds it in the same order, so
        ' index n of the result matches index n of the source. The on and off times copy Enable,
        ' GmtDirection, Hour and Minute unchanged.
        For iCount = 0 To source.Count - 1
            newWeeklyTimerSetting = New V74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' On/Off
            newWeeklyTimerSetting.IsEnable = source.Item(iCount).IsEnable

            ' Week
            newWeeklyTimerSetting.Week = source.Item(iCount).Week

            ' OnTime
            With newWeeklyTimerSetting.OnTime
                .Enable = source(iCount).OnTime.Enable
                .GmtDirection = source(iCount).OnTime.GmtDirection
                .Hour = source(iCount).OnTime.Hour
                .Minute = source(iCount).OnTime.Minute
            End With

            ' OffTime
            With newWeeklyTimerSetting.OffTime
                .Enable = source(iCount).OffTime.Enable
                .GmtDirection = source(iCount).OffTime.GmtDirection
                .Hour = source(iCount).OffTime.Hour
                .Minute = source(iCount).OffTime.Minute
            End With

            '置き換え
            newDestData.Add(newWeeklyTimerSetting)
        Next

        ' An empty source yields an empty collection, though ConvertItem already handles that case
        ' before calling.
        Return newDestData

    End Function

    Public Shared Function ConvertLunchTime(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V74.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' When ConvertItem passes a LunchTime that is Nothing, the object created here is returned
        ' and ConvertItem stores it in LunchTime.
        If dest Is Nothing Then
            dest = New V74.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            .IsEnable = source.IsEnable

            ' OnTime
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            ' OffTime
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With
        Return dest

    End Function

    Public Shared Function ConvertOverTime(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V74.Device.AdminSetting.Permanent.Parameter.COverTime) As V74.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New V74.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' IsEnable, Password and IsPasswordEnable are the only over-time fields carried over.
            .Password = source.password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
