' Copies a v3.1 weekly timer admin setting into its v5.2 counterpart, filling either an object the
' caller supplies or a new one. ConvertItem copies the top-level flag and rebuilds the per-day
' list through ConvertList. It passes the target's own LunchTime and OverTime objects to
' ConvertLunchTime and ConvertOverTime, which fill them in place. Each of ConvertItem,
' ConvertLunchTime and ConvertOverTime follows one contract: create the target if it is Nothing,
' overwrite the fields it knows, and return that same object so the caller can assign it back.
Imports System.Xml.Serialization

Imports CONV = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V31tov52

Namespace V31tov52.Admin
	''' <summary>
	''' CWeeklyTimer
	''' </summary>
    Public Class CWeeklyTimer

		''' <summary>
		''' CWeeklyTimer
		''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller passes Nothing its own variable ends up holding
            ' the new instance; an existing object is updated in place, and any member not
            ' assigned below keeps its previous value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches produce a collection that replaces the target's list outright, so
                ' old entries are never merged; the source list must not be Nothing, since Count
                ' is read on it.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The target's current LunchTime is passed in so it is reused when present;
                ' assigning the return value back covers the case where it was Nothing and the
                ' helper had to create one.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written member by member into the target's existing object, so
                ' both that object and source.Permission must already be set.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

		''' <summary>
		''' ConvertList
		''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


            Dim i As Integer = 0
            Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            destList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            ' With Count 0 the upper bound is -1 and the body never runs, giving an empty
            ' collection; with three entries i runs 0, 1, 2 and three items are added in source
            ' order.
            For i = 0 To sourceList.Count - 1 Step 1
                ' A new item is built on each pass, so no two entries in the result share an
                ' object.
                destItem = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With destItem
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled through the objects the new setting already
                    ' holds, copying enable flag, GMT direction, hour and minute unchanged.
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
                destList.Add(destItem)
            Next i

            Return destList
        End Function

		''' <summary>
		''' ConvertLunchTime
		''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime


            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
		''' ConvertOverTime
		''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            ' The three fields are copied independently, so the password value is carried over
            ' whether or not IsPasswordEnable is set.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
