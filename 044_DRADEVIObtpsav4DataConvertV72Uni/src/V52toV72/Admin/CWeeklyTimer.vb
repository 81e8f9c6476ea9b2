' Converts a V52 permanent admin weekly-timer setting into its V72 form. ConvertItem copies the
' enable flag and permission flags itself and hands the per-day timer list to ConvertList. It
' hands lunch time and overtime to ConvertLunchTime and ConvertOverTime. The lunch-time and
' overtime helpers take the destination's existing sub-object and fill it in place, creating one
' only when it is Nothing. ConvertList, by contrast, always builds new V72 objects. No state is
' shared between calls.
Namespace V52toV72.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert ADMIN -- config -- setting -- permanent -- weekly timer to newer version
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer,
                                           ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so an object created here also reaches the caller; when dest already
            ' exists, its fields are overwritten one by one and fields not copied below keep their
            ' old values.
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces dest's previous list rather than merging into it; an
                ' empty source gets a fresh empty collection without calling ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current .LunchTime is handed over so the helper can reuse it; if it is
                ' Nothing, the helper creates one and the returned object is stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written in place, so dest.Permission must already exist when this
                ' runs.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V72 collection in source order, one new setting per element; for example, a
        ''' three-entry source gives three settings with the same Week, enable flags and on/off
        ''' hour, minute and GMT direction values.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim I As Integer = 0
            Dim destList As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For I = 0 To sourceList.Count - 1
                Dim tempObj As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                tempObj.IsEnable = sourceList(I).IsEnable
                tempObj.Week = sourceList(I).Week
                ' OnTime and OffTime of the new setting are filled in place, so they must already
                ' be created when a CWeeklyTimerSetting is constructed.
                With tempObj.OnTime

                    .Enable = sourceList(I).OnTime.Enable
                    .GmtDirection = sourceList(I).OnTime.GmtDirection
                    .Hour = sourceList(I).OnTime.Hour
                    .Minute = sourceList(I).OnTime.Minute
                End With
                With tempObj.OffTime

                    .Enable = sourceList(I).OffTime.Enable
                    .GmtDirection = sourceList(I).OffTime.GmtDirection
                    .Hour = sourceList(I).OffTime.Hour
                    .Minute = sourceList(I).OffTime.Minute
                End With
                destList.Add(tempObj)
            Next
            Return destList
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same create-if-Nothing rule as ConvertItem; an existing object is reused and only
            ' the fields below are changed.
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The nested With blocks write into dest's OnTime and OffTime objects, which
                ' therefore must already exist on dest.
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
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime,
                                                ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same create-if-Nothing rule as ConvertItem; the password and its enable flag are
            ' copied unchanged.
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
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
