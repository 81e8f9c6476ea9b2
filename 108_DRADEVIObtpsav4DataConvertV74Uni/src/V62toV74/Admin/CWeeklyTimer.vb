' Copies a V62 weekly timer admin setting into the V74 model. ConvertItem fills the destination,
' creating it when it is Nothing, and copies the enable flag and the permissions itself. It hands
' the day schedule to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Those helpers follow the same pattern: the existing V74 sub-object is passed
' ByRef and written in place, and a new one is made only when it is Nothing. Source objects and
' their nested members are read without null checks, so they must all be present.
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent

Namespace V62toV74.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert weekly timer setting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V62.Device.AdminSetting.Permanent.CWeeklyTimer,
                                               ByRef dest As V74.CWeeklyTimer) _
                                               As V74.CWeeklyTimer

            ' Because dest is ByRef, a Nothing argument is replaced, and the caller's variable
            ' then points at the new object, which is also returned.
            If dest Is Nothing Then dest = New V74.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty collection; either branch replaces
                ' whatever list dest held before.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V74.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing dest's current LunchTime keeps that object and overwrites its fields;
                ' OverTime below is handled the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is never created here, so dest.Permission must already exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As V62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V74.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim targetList As New V74.Parameter.CWeeklyTimerSettingCollection()

            ' One new V74 item is built per source item, in the same order; a Count of 0 skips the
            ' loop and returns an empty collection.
            For i = 0 To sourceList.Count - 1
                Dim targetItem As New V74.Parameter.CWeeklyTimerSetting()
                targetItem.IsEnable = sourceList(i).IsEnable
                targetItem.Week = sourceList(i).Week
                With targetItem
                    ' OnTime and OffTime of the freshly constructed item are written field by
                    ' field, so the V74 constructor must provide them.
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

                targetList.Add(targetItem)
            Next

            Return targetList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V62.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                               ByRef dest As V74.Parameter.CLunchTime) As V74.Parameter.CLunchTime

            ' A Nothing dest is replaced; otherwise its existing OnTime and OffTime objects are
            ' updated in place.
            If dest Is Nothing Then dest = New V74.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As V62.Device.AdminSetting.Permanent.Parameter.COverTime,
                                               ByRef dest As V74.Parameter.COverTime) As V74.Parameter.COverTime

            If dest Is Nothing Then dest = New V74.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
