' Copies a weekly on/off timer setting, with its lunch time, over time and print permission parts,
' from one V521 CWeeklyTimer into another of the same type. ConvertItem is the entry point. It
' fills the target, or a new one when the target is Nothing, and hands the setting list, lunch
' time and over time to the other three shared methods. Each of those either fills the object it
' is given or creates one, copies field by field, and returns it.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent

Namespace V52toV421.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a caller passing a Nothing variable gets back the newly created
        ''' object in that variable as well as in the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, _
                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) _
                        As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gives the target a fresh empty collection. A non-empty one
                ' is rebuilt entry by entry, so the target never keeps its old list.
                If source.WeeklyTimerSettingList.Count() = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The target's current LunchTime and OverTime objects are passed in, so they are
                ' filled in place when present and replaced by new ones only when Nothing. The
                ' returned object is then assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only FaxPrint and PcPrint are copied. They go into the target's existing
                ' Permission object, since none is created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest

        End Function


        ''' <summary>
        ''' Builds a new collection with one new CWeeklyTimerSetting per source entry, in source
        ''' order. For example, three source entries give three new target entries, and editing one
        ''' of them leaves the source entry's own object unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim destList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection
            Dim blockItem As CWeeklyTimerSetting
            For index = 0 To sourceList.Count() - 1
                blockItem = New CWeeklyTimerSetting
                With blockItem
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week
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
                destList.Add(blockItem)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Copies the enable flag and both start and end times (enable flag, GMT direction, hour,
        ''' minute) into dest, creating dest when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then dest = New CLunchTime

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
        ''' Copies the enable flag, password and password-enable flag, creating dest when it is
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then dest = New COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
