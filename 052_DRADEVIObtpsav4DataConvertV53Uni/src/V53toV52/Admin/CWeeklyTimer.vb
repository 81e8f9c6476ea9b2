' Turns a V53 weekly-timer admin setting into the V52 form by copying values across. ConvertItem
' sets the enable flag and permissions directly and passes the schedule list, lunch time and over
' time to ConvertList, ConvertLunchTime and ConvertOverTime. The methods with a ByRef destination
' create it when it is Nothing, fill it and return that same object. A caller can therefore update
' an existing object or pass Nothing and take the return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common


Namespace V53toV52.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' source and its WeeklyTimerSettingList must not be Nothing, since Count is read on the
        ''' list unguarded. Fields of an existing dest that are not set here keep their values.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Both branches assign a new collection, so any entries dest already held are
                ' dropped, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing LunchTime ByRef lets an existing object be updated in place, or a new
                ' one be created when it is Nothing. The result is stored back in both cases.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only FaxPrint and PcPrint are copied into the existing Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest

        End Function
        ''' <summary>
        ''' Builds a new V52 collection holding one fresh setting per source entry, in the same
        ''' order. Three source entries run the loop for 0, 1 and 2 and yield three items. An empty
        ''' source gives bounds 0 To -1, so nothing is added.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim destList As New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For index = 0 To sourceList.Count - 1 Step +1


                Dim item As New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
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
                destList.Add(item)

            Next
            Return destList

        End Function
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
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
        ''' The over-time enable flag, Password value and password flag are copied as they are.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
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
