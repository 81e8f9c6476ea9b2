' Copies weekly timer admin settings from the V421 data objects into the matching V30 objects,
' value for value. ConvertItem is the entry point. It fills the caller's V30 timer, or a new one.
' It builds a fresh list of per-day settings through ConvertList. It hands the lunch-time and
' over-time blocks to ConvertLunchTime and ConvertOverTime, which fill the destination's existing
' child objects when present.
Imports DRADEVIO.bt.psa.v3

Namespace V421toV30.Admin
    '''<summary>
    '''This class was wrote to convert CWeeklyTimer object from V4 to V3
    '''</summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing the object created here is also written
        ''' back to the caller's variable, and the same reference is returned. source and its list,
        ''' LunchTime, OverTime and Permission are dereferenced without checks, so none may be
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace whatever list dest held, so existing V30 entries are never
                ' merged. An empty source gives a new empty collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed in, so a non-null one is filled and kept; if it
                ' is Nothing, a new one is created and assigned here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not recreated, so dest.Permission must already exist; only its two
                ' print flags are overwritten.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function


        Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim I As Integer = 0
            Dim ret As New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objSetting As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For I = 0 To sourceList.Count - 1
                objSetting = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With objSetting
                    .IsEnable = sourceList(I).IsEnable
                    .Week = sourceList(I).Week

                    ' OnTime and OffTime each copy the same four fields: enable flag, GMT
                    ' direction, hour and minute.
                    With .OnTime
                        .Enable = sourceList(I).OnTime.Enable
                        .GmtDirection = sourceList(I).OnTime.GmtDirection
                        .Hour = sourceList(I).OnTime.Hour
                        .Minute = sourceList(I).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(I).OffTime.Enable
                        .GmtDirection = sourceList(I).OffTime.GmtDirection
                        .Hour = sourceList(I).OffTime.Hour
                        .Minute = sourceList(I).OffTime.Minute
                    End With
                End With
                ret.Add(objSetting)
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Same ByRef pattern as ConvertItem. OnTime and OffTime on dest are written directly and
        ''' must already exist.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The password and its enable flag are copied unchanged with the over-time flag; nothing
        ''' else on dest is touched.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest

                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function


    End Class
End Namespace
