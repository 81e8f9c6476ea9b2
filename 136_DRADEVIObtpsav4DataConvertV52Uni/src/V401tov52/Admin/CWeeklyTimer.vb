' Copies a weekly timer admin setting from the V401 data objects into the V52 data objects, one
' field at a time. ConvertItem is the entry point. It copies the enable and permission flags
' itself and hands the setting list, lunch time and overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. Each helper returns the object it filled, and ConvertItem
' stores that result back on the destination. Nested objects such as OnTime, OffTime and
' Permission are written through rather than replaced, so a newly constructed V52 object must
' already hold them.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter

Namespace V401tov52.Admin

    Public Class CWeeklyTimer

#Region " Convert "

        ''' <summary>
        ''' Convert object
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem _
        (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, _
         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Callers may pass Nothing. Because dest is ByRef, the object created here also
            ' reaches the caller's variable, not only the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' ConvertList would also return an empty collection for an empty source, so both
                ' branches leave dest with a new V52 collection that is not shared with the
                ' source.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing .LunchTime ByRef lets ConvertLunchTime fill the existing V52 object, or
                ' create one when it is Nothing, and the returned reference is then stored back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission itself is kept, and only its two print flags are copied, so any other
                ' member of the destination's Permission keeps its current value.
                .Permission.FaxPrint = source.Permission.FaxPrint

                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest

        End Function

#End Region

#Region " WeeklyTimerSettingList "

        ''' <summary>
        ''' Builds a new V52 collection with one entry per source entry, in the same order, and
        ''' copies values one to one with no range checks. For example, a source list of 7 entries
        ''' gives 7 new settings at indexes 0 to 6, each with the same week, enable flag and on/off
        ''' hour, minute and GmtDirection.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim rtn As New CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1

                ' A new setting is made on each pass so entries never share state. Its OnTime and
                ' OffTime are written through, so the CWeeklyTimerSetting constructor must create
                ' them.
                Dim dest As New CWeeklyTimerSetting

                With dest
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With

                rtn.Add(dest)

            Next
            Return rtn
        End Function

#End Region

#Region " LunchTime "

        ''' <summary>
        ''' LunchTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime _
                (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Follows the same ByRef pattern as ConvertItem: a missing destination is created
            ' here, and an existing one is updated in place.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

#End Region

#Region " OverTime "

        ''' <summary>
        ''' OverTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime _
                 (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Only the enable flag, the password and the password-enable flag are copied, so every
            ' other field of an existing destination is left as it was.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
