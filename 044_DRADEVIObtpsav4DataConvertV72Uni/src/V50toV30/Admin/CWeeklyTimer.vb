' Converts V50 weekly timer settings to the V30 form. ConvertItem fills the top-level object and
' hands the per-day list to ConvertList, and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Each helper creates its destination when it is Nothing and copies fields one by
' one. Times are copied as Enable, GmtDirection, Hour and Minute with no range checks.
Imports DRADEVIO.bt.psa.v3

Namespace V50toV30.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The weekly list on dest is always replaced by a new collection. LunchTime, OverTime and
        ''' Permission are instead filled into the objects dest already holds.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' An empty source gives a new empty collection, and a non-empty one goes through
                ' ConvertList, which also builds a new collection. Either way dest never keeps its
                ' old entries.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing dest's own property ByRef lets ConvertLunchTime fill the existing
                ' object, or create one when it is Nothing. The assignment then stores the
                ' returned object back on the property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not replaced: the two print flags are copied into dest's existing
                ' Permission object, so that object must already exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest

        End Function

        ''' <summary>
        ''' Entries are converted in order, one new setting per source entry, so a source of 7
        ''' entries gives 7 in the same positions. Each new setting's OnTime and OffTime are filled
        ''' field by field, which relies on a newly constructed setting already holding those
        ''' objects.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim retWeeklyTimerSettingList As New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                Dim retWeeklyTimerSetting As New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                retWeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
                retWeeklyTimerSetting.Week = sourceList(i).Week

                With retWeeklyTimerSetting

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

                retWeeklyTimerSettingList.Add(retWeeklyTimerSetting)
            Next

            Return retWeeklyTimerSettingList

        End Function

        ''' <summary>
        ''' Copies the enable flag and both the On and Off times into dest, creating dest when it is
        ''' Nothing. An out-of-range Hour or Minute is copied as given.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, the password and the password enable flag unchanged,
        ''' creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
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
