' Converts a V3.1 weekly timer admin setting into its V5.0 counterpart, field by field.
' ConvertItem is the entry point: it fills the caller's destination, creating one when it is
' Nothing, and hands the schedule list to ConvertList and the lunch and overtime parameters to
' ConvertLunchTime and ConvertOverTime. It then copies the print permissions. The ByRef helpers
' write into a destination object that is passed in and return that same object, so the caller's
' variable and the returned value refer to one instance.
Imports DRADEVIO.bt.psa.v4

Namespace V31toV50.Admin
Public Class CWeeklyTimer

    'V3.13.00
    ''' <summary>
    ''' 	CWeeklyTimer 情報クラス
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer _
            ) As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, the object created here also lands in the caller's variable, not
        ' only in the return value; source itself must not be Nothing, since its members are read
        ' directly.
        If dest Is Nothing Then
            dest = New v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest

            'IsEnable
            .IsEnable = source.IsEnable

            ' Either branch gives dest a fresh collection and drops whatever list it held before;
            ' for an empty source, ConvertList would also return an empty collection, because its
            ' loop would not run.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            'Lunch Time Setting Parameter
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            'Over Time Setting Parameter
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is written in place on dest's existing object, so that object must
            ' already be non-Nothing; only FaxPrint and PcPrint are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint

                .PcPrint = source.Permission.PcPrint
            End With


        End With

        Return dest

    End Function


    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                ) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        ' A new collection is built on each call, with one converted entry appended per source
        ' entry in index order, so a source with three entries yields three entries in the same
        ' positions.
        Dim rtn As New v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For i = 0 To sourceList.Count - 1

            Dim item As New v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item

                '稼働状態
                .IsEnable = sourceList.Item(i).IsEnable

                'Week
                .Week = sourceList.Item(i).Week

                'On
                With .OnTime
                    ' On and off times are copied one component at a time into the new item's own
                    ' OnTime and OffTime objects; the source's time objects are not assigned
                    ' across.
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With

                'Off
                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With

            End With
            rtn.Add(item)

        Next

        Return rtn

    End Function


    Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                    ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' A dest that is passed in keeps its identity, and its OnTime and OffTime objects are
        ' overwritten in place; this is how ConvertItem updates the LunchTime that dest already
        ' holds.
        If dest Is Nothing = True Then
            dest = New v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        With dest
            'IsEnable
            .IsEnable = source.IsEnable

            'On
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            'Off
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With

        End With
        Return dest

    End Function



    Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, _
                    ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing = True Then
            dest = New v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest

            ' All three overtime fields, the password included, are copied as they are, and dest
            ' is created on demand in the same way as in ConvertLunchTime.
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With
        Return dest

    End Function


End Class
End Namespace
