' Deep-copies V50 weekly timer settings into the V30 object model. ConvertItem fills an existing
' or new V30 CWeeklyTimer. It replaces the weekly schedule list with one built by ConvertList,
' then delegates lunch time and overtime to ConvertLunchTime and ConvertOverTime, passing in
' dest's current sub-objects. Those helpers fill their sub-object in place or create it when it is
' Nothing, and ConvertItem stores whatever they return. The permission flags are copied last.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Namespace V50toV30.Admin
#Region "  CWeeklyTimer  "
Public Class CWeeklyTimer

    ''' <summary>
    ''' CWeeklyTimerのデータを展開する
    ''' </summary>
    ''' <param name="source">変換前CWeeklyTimer</param>
    ''' <param name="dest">変換後CWeeklyTimer</param>
    ''' <returns>変換後CWeeklyTimer</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

        ' A dest that already exists is filled in place. A new one created here goes back through
        ' the ByRef argument as well as the return value.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            .IsEnable = source.IsEnable
            ' Both branches give dest a new collection, so any existing schedule entries in dest
            ' are discarded. For zero entries, ConvertList would also return an empty collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)

            End If
            ' Passing .LunchTime ByRef lets ConvertLunchTime fill it in place, or create it if it
            ' is Nothing. Assigning the return value stores the result either way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only FaxPrint and PcPrint are copied. This requires Permission to be non-null on
            ' both objects.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' CWeeklyTimerSettingCollectionのデータオブジェクトの同一データコピー
    ''' </summary>
    ''' <param name="sourceList">変換前CWeeklyTimerSettingCollection</param>
    ''' <returns>変換後CWeeklyTimerSettingCollection</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim intLop As Integer = 0
        Dim lst As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dsc As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' One new V30 setting is made per source entry, in source order. For example, two entries
        ' for different weekdays give a two-item list with the same Week, IsEnable and times.
        For intLop = 0 To sourceList.Count - 1
            dsc = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With dsc
                .IsEnable = sourceList(intLop).IsEnable
                .Week = sourceList(intLop).Week
                ' Field-by-field copying relies on a newly constructed CWeeklyTimerSetting already
                ' holding its OnTime and OffTime objects.
                With .OnTime
                    .Enable = sourceList(intLop).OnTime.Enable
                    ' GmtDirection, Hour and Minute are copied as they are, with no conversion
                    ' between time zones.
                    .GmtDirection = sourceList(intLop).OnTime.GmtDirection
                    .Hour = sourceList(intLop).OnTime.Hour
                    .Minute = sourceList(intLop).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(intLop).OffTime.Enable
                    .GmtDirection = sourceList(intLop).OffTime.GmtDirection
                    .Hour = sourceList(intLop).OffTime.Hour
                    .Minute = sourceList(intLop).OffTime.Minute
                End With
            End With
            lst.Add(dsc)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' CLunchTimeをV30のCLunchTimeに変換する
    ''' </summary>
    ''' <param name="source">変換前のCLunchTime</param>
    ''' <param name="dest">変換後のCLunchTime</param>
    ''' <returns>展開後CLunchtime</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' dest is filled in place when it is supplied, which is how ConvertItem updates the lunch
        ' time that dest already holds.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        With dest
            .IsEnable = source.IsEnable
            ' The OnTime and OffTime of an existing or newly created CLunchTime must be non-null
            ' for these assignments.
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
    ''' COverTimeをV30のCOverTimeに変換する
    ''' </summary>
    ''' <param name="source">変換前のCOverTime</param>
    ''' <returns>展開後COvertime</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        ' A supplied dest is reused. Otherwise a new COverTime is created and handed back through
        ' the ByRef argument.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            ' The password value is copied as it is, with no re-encoding.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function


End Class
#End Region
End Namespace
