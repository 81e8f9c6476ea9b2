' Copies a V74 weekly timer setting into a V345 weekly timer object, field by field. ConvertItem
' is the entry point. It fills the destination's enable flag, print permissions and day list. It
' hands the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime, passing the
' destination's existing sub-objects so they are filled in place when present. ConvertList builds
' a brand-new V345 collection from the V74 day entries, and the source and every nested object
' read from it must be non-null, since no member is checked before it is read.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV345.Common

Namespace V74toV345.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' CWeeklyTimer
        ''' </summary>
        ''' <param name="source">CWeeklyTimer</param>
        ''' <param name="dest">CWeeklyTimer</param>
        ''' <returns>CWeeklyTimer</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The caller may pass Nothing; because dest is ByRef, the newly created object also
            ' lands in the caller's variable, not only in the return value.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces the destination's list outright, so any entries it held
                ' before are discarded; an empty source yields a fresh empty collection.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the destination's property ByRef lets VB write back whatever the helper
                ' assigns, so an existing LunchTime object is reused and filled, a missing one is
                ' created, and the returned reference is stored again.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only the two print permissions are copied, into the Permission object dest
                ' already holds; any other members of that object keep their current values.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CWeeklyTimerSettingCollection
        ''' </summary>
        ''' <param name="sourceList">CWeeklyTimerSettingCollection</param>
        ''' <returns>CWeeklyTimerSettingCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intLoopCnt As Integer = 0
            Dim weekCurrent As New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' A Count of 0 runs no iterations and returns an empty collection; otherwise one new
            ' V345 setting is built per source entry, appended in source order.
            For intLoopCnt = 0 To sourceList.Count - 1
                Dim setting As New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                setting.IsEnable = sourceList(intLoopCnt).IsEnable
                setting.Week = sourceList(intLoopCnt).Week
                With setting
                    ' On and off times are written into the time objects the new setting already
                    ' holds rather than replaced; GMT direction, hour and minute are copied
                    ' unchanged with no range checks.
                    With .OnTime
                        .Enable = sourceList(intLoopCnt).OnTime.Enable
                        .GmtDirection = sourceList(intLoopCnt).OnTime.GmtDirection
                        .Hour = sourceList(intLoopCnt).OnTime.Hour
                        .Minute = sourceList(intLoopCnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intLoopCnt).OffTime.Enable
                        .GmtDirection = sourceList(intLoopCnt).OffTime.GmtDirection
                        .Hour = sourceList(intLoopCnt).OffTime.Hour
                        .Minute = sourceList(intLoopCnt).OffTime.Minute
                    End With
                End With
                weekCurrent.Add(setting)
            Next
            Return weekCurrent
        End Function
        ''' <summary>
        ''' CLunchTime
        ''' </summary>
        ''' <param name="source">CLunchTime</param>
        ''' <returns>CLunchTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As CLunchTime) As CLunchTime

            ' This follows the same ByRef pattern as ConvertItem: a Nothing destination is created
            ' here and becomes the caller's reference.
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
        ''' COverTime
        ''' </summary>
        ''' <param name="source">COverTime</param>
        ''' <returns>COverTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then
                dest = New COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied exactly as stored in the source,
                ' with no transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
