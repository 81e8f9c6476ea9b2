' Copies a version 53 weekly timer admin setting into the version 66 model. ConvertItem fills the
' top-level object and hands the lunch time, overtime and timer-entry list to the other three
' methods. Each of those methods reads only from the V53 source and writes only to V66 objects.
' ConvertItem and the lunch and overtime helpers fill a destination the caller supplies, or create
' one when it is Nothing, while ConvertList always builds a new collection. Nested time objects on
' the destination are written in place, so they must already exist on it.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter

Namespace V53toV66.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, a destination created here is both returned and stored in the
        ''' caller's variable. Permission is not created here, so the destination's Permission
        ''' object must already exist.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches give dest a fresh collection that shares no entries with the
                ' source, and an empty source yields an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the LunchTime property to a ByRef parameter makes VB copy the value in
                ' and write the result back, so a Nothing LunchTime is replaced by the one the
                ' helper creates.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V66 entry for every source entry in the same order, so three source entries
        ''' give three results at indexes 0 to 2. Each new entry's OnTime and OffTime are filled in
        ''' place, so the V66 constructor must create them.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            Dim resultList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim objWeeklyTimerSetting As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                objWeeklyTimerSetting = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With objWeeklyTimerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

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
                resultList.Add(objWeeklyTimerSetting)
            Next

            Return resultList
        End Function

        ''' <summary>
        ''' Copies the enable flag and the on and off times field by field into dest, creating dest
        ''' only when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' The overtime enable flag, password and password-enable flag are copied unchanged,
        ''' creating dest only when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime()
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
