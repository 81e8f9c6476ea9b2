' Converts the older weekly timer admin setting into its V50 counterpart by copying fields onto a
' destination object, which is created when the caller passes Nothing. ConvertItem is the entry
' point. It copies the enable flag and the print permissions itself, and hands the setting list,
' lunch time and over time to ConvertList, ConvertLunchTime and ConvertOverTime. The lunch and
' over time helpers fill the destination's existing sub-objects in place. ConvertList instead
' builds a new collection of new setting objects, so no entry of the destination's earlier list
' survives.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V422toV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace V422toV50.Admin

    ''' <summary>
    ''' Weekly Timer
    ''' </summary>
    ''' <remarks>
    ''' 
    ''' </remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert CWeeklyTimer.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A caller may pass Nothing to get a new object, or pass an existing one to have it
            ' overwritten; because dest is ByRef, the caller's variable also receives a newly
            ' created instance.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list gets a fresh empty collection directly, and any other list
                ' is rebuilt by ConvertList; in both cases the destination's previous list is
                ' replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' LunchTime is a property passed ByRef, so Visual Basic copies it in, lets the
                ' helper create it if it is Nothing, and writes the result back; the returned
                ' value is then assigned again, which is the same object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' Follows the lunch time pattern: an existing OverTime object is updated in place,
                ' or created when it is Nothing.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the fax and PC print permissions are carried over, and they are written
                ' into the Permission object that dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' ConvertList.
        ''' </summary>
        ''' <param name="sourceList">The sourceList</param>
        ''' <returns>The CWeeklyTimerSettingCollection</returns>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim d As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            'Loop index
            Dim i As Integer = 0
            ' Each call builds a new V50 collection with one new entry per source entry, in source
            ' order; a source with three settings yields three new settings at indexes 0 to 2.
            destList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            ' With Count 0 the range is 0 To -1, so the loop body is skipped and an empty
            ' collection is returned.
            For i = 0 To sourceList.Count - 1
                ' A new setting is created on every pass so that the entries stay independent;
                ' reusing one object would make every list entry the same instance holding the
                ' last values.
                d = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With d
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' The on and off times are copied field by field into the sub-objects the new
                    ' setting already exposes, and the GMT direction is carried along with the
                    ' hour and minute.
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

                destList.Add(d)

            Next i

            Return destList
        End Function


        ''' <summary>
        ''' Convert CLunchTime.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Uses the same Nothing handling as ConvertItem; when ConvertItem passes its existing
            ' LunchTime, that object is reused rather than replaced.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

            With dest
                .IsEnable = source.IsEnable

                ' Both time points copy enable, GMT direction, hour and minute unchanged; no range
                ' check is applied to the hour or minute values.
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
        ''' Convert COverTime.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The over-time object is created only when the destination has none.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                ' The password and its enable flag are copied as they are, with no transformation.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

End Namespace
