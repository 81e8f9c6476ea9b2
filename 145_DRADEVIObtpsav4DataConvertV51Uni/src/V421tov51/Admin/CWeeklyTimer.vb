' Copies a V421 weekly timer admin setting into the V51 object model. ConvertItem fills or creates
' the destination timer. It then sends the setting list through ConvertList and stores the results
' of ConvertLunchTime and ConvertOverTime back on the timer. Each helper reuses a passed
' destination that is not Nothing, creates one otherwise, and copies values unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent
Imports PT = DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace V421tov51.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Since dest is ByRef, a Nothing from the caller is replaced by the new timer, so the
        ''' caller's variable and the return value are the same object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As PT.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The list is always replaced, never merged. An empty source gets a fresh empty
                ' collection, and the source list must not be Nothing because Count is read
                ' directly.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the current LunchTime refills an existing object and makes a new one
                ' only when it is Nothing; OverTime below works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)


                ' Permission is filled in place on the object dest already holds; no new
                ' Permission object is made here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Makes one new CWeeklyTimerSetting per source entry in source order, so source entries 0
        ''' to 2 become entries 0 to 2. OnTime and OffTime are written onto the time objects each
        ''' new setting already holds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As PT.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim dest As New CWeeklyTimerSettingCollection
            For index = 0 To sourceList.Count - 1
                Dim tmp As New CWeeklyTimerSetting
                With tmp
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
                dest.Add(tmp)
            Next
            Return dest
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As PT.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime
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
        ''' The password and both flags are copied as they are, with no conversion.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As PT.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then
                dest = New COverTime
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
