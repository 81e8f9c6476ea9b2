' Converts an older weekly-timer admin setting into the newer layout by copying it field by field.
' ConvertItem is the entry point. It fills or creates the destination, replaces its timer-setting
' list through ConvertList, and hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime. It passes the destination's current sub-objects to those two methods, so
' existing ones are filled in place. ConvertItem, ConvertLunchTime and ConvertOverTime share one
' rule: a Nothing destination is replaced by a new object, and the caller's variable then holds
' that object too.
Imports CWeeklyTimerV52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer

Namespace V421tov52.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Convert
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As CWeeklyTimerV52) As CWeeklyTimerV52

        ' Because dest is ByRef, the object created here also reaches the caller. source is read
        ' without any Nothing check, so source and its LunchTime, OverTime, Permission and list
        ' must all exist.
        If dest Is Nothing Then

            'Generate new dest data
            dest = New CWeeklyTimerV52

        End If

        With dest
            .IsEnable = source.IsEnable

            ' Both branches end with a freshly built collection, so any settings already in dest's
            ' list are discarded rather than merged. An empty source gives an empty collection,
            ' which ConvertList would also produce.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current .LunchTime goes in as the ByRef target. An existing object is updated
            ' and reused, while Nothing makes ConvertLunchTime create one; the returned object is
            ' stored back either way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not replaced; its two flags are written into the object dest already
            ' holds.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint

        End With

        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0

        ' Initialize the weekly timer setting collection.
        Dim destList As New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Entries are copied in order, so index i of the result matches index i of the source:
        ' three source entries give three new entries. Count is read directly, so sourceList must
        ' not be Nothing.
        For index = 0 To sourceList.Count - 1
            Dim dest As New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With dest
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week
                ' OnTime and OffTime of each new entry are filled in place, field by field, rather
                ' than assigned from the source objects.
                With .OnTime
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
            destList.Add(dest)
        Next


        ' Return converted object.
        Return destList

    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then

            'Generate new dest data
            dest = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then

            'Generate new dest data
            dest = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime

        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is carried over unchanged, and its enable flag is copied separately.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

End Class
End Namespace
