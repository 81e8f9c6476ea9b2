' Converts a weekly-timer admin setting from the V612 data objects into the V40 data objects.
' ConvertItem is the entry point: it fills a caller-supplied or newly created V40 timer, building
' a new setting list through ConvertList and reusing ConvertLunchTime and ConvertOverTime for the
' nested parts. Each of those three helpers returns what it fills, so the result can be assigned
' straight back. Values are copied unchanged and never range-checked: hours, minutes, GMT
' directions and passwords reach V40 exactly as V612 held them.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace V612toV40.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef, so when the caller passes a Nothing variable, the new timer is also
        ''' written back into that variable as well as returned. The source and its
        ''' WeeklyTimerSettingList, LunchTime, OverTime and Permission must not be Nothing, because
        ''' each is read without a check.
        ''' </summary>
        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer _
        ) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch gives dest a new collection that replaces any list it held before.
                ' ConvertList on an empty source would also return an empty collection, so both
                ' paths end in the same state.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' If dest has no LunchTime yet, the helper creates one. Otherwise the existing
                ' object is filled in place and assigned back to itself, so its identity is kept.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here. Only its two print flags are copied onto the
                ' object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V40 collection with one new setting per source entry, in the same order.
        ''' For a three-entry source, i runs from 0 to 2 and three items are added.
        ''' </summary>
        Public Shared Function ConvertList( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
        ) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New _
            DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To sourceList.Count - 1
                ' A new setting is made on each pass so that entries never share an object. Its
                ' OnTime and OffTime sub-objects are used as the constructor leaves them.
                destItem = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    'On Time
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    'Off Time
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                destList.Add(destItem)
            Next

            Return destList
        End Function
        ''' <summary>
        ''' Uses the same ByRef pattern as ConvertItem. A Nothing dest is replaced by a new lunch
        ''' time, and both the on and off times get their enable flag, GMT direction, hour and
        ''' minute copied as is.
        ''' </summary>
        Public Shared Function ConvertLunchTime( _
         ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime _
         ) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                'On Time
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'Off Time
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
        ''' Copies the overtime enable flag and password fields one to one, with no check on the
        ''' password value.
        ''' </summary>
        Public Shared Function ConvertOverTime( _
 ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime, _
 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime _
 ) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                'Password
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
