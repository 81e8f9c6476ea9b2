' Converts a weekly timer admin setting from the V422 data objects to the V51 ones, copying field
' by field. ConvertItem fills the top-level object. It hands the per-day schedule list, the lunch
' time and the over time to ConvertList, ConvertLunchTime and ConvertOverTime, and each of those
' builds or fills one V51 part. ConvertItem, ConvertLunchTime and ConvertOverTime take dest ByRef.
' When dest is Nothing they create a new object, and the caller's variable then refers to it.
' Otherwise they overwrite the listed fields of the object passed in and leave its other fields as
' they were.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent

Namespace V422tov51.Admin
Public Class CWeeklyTimer

#Region "Shared Method"
    Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                   ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer _
                                   ) As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Both branches give dest a new V51 collection, so it never shares the source's list,
            ' and an empty source yields an empty collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList((source.WeeklyTimerSettingList))
            End If
            ' Passing .LunchTime and .OverTime ByRef makes VB copy each property into a temporary.
            ' The callee can create an object there, and VB writes the temporary back to the
            ' property after the call.
            .LunchTime = ConvertLunchTime(source.LunchTime, _
                                              .LunchTime _
                                             )
            .OverTime = ConvertOverTime(source.OverTime, _
                                              .OverTime)

            ' Only the fax and PC print permission flags are carried over, and they are written
            ' into the Permission object dest already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function


    ''' <summary>
    ''' Builds a new V51 collection with one new setting per source entry, in the same index order.
    ''' For example, a source list of three entries gives three settings at positions 0 to 2, and an
    ''' empty list gives an empty collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                       ) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Int32 = 0

        Dim dest As New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        Dim wkWeelTime As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For i = 0 To sourceList.Count - 1

            wkWeelTime = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

            With wkWeelTime
                .IsEnable = sourceList(i).IsEnable

                .Week = sourceList(i).Week

                ' The on and off times are copied one field at a time into the new setting's own
                ' OnTime and OffTime objects rather than reusing the source's time objects.
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
            End With

            dest.Add(wkWeelTime)

        Next
        Return dest
    End Function


    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                   ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                   ) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        ' This is the same on/off time copy as in ConvertList, applied to the single lunch period
        ' held by dest.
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                    ByRef dest As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime _
                                    ) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        ' The password and its enable flag are copied as they are, with no change of form.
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
