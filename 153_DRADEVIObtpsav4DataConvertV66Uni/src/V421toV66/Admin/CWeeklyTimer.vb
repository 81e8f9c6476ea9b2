' Copies a weekly on/off timer setting from the V421 data object model into the V66 model, field
' by field and without changing any value. ConvertItem is the entry point. It fills or creates the
' destination, rebuilds the schedule list through ConvertList, and hands the lunch-time and
' over-time parts to ConvertLunchTime and ConvertOverTime. It passes the destination's current
' sub-objects to those helpers so they are filled in place when they exist. Each helper creates
' its target only when given Nothing, overwrites every field it maps, and returns that same
' instance.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent

Namespace V421toV66.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Zero serves both as the empty-list test and as the first loop index, and one turns a
        ''' count into the last index.
        ''' </summary>
        Private Const DEF_NOU_CONST_0 As Integer = 0
        Private Const DEF_NOU_CONST_1 As Integer = 1

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        ''' <param name="source">Converting source</param>
        ''' <param name="dest">Destination for converting</param>
        ''' <returns>Converted object</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a Nothing passed in is replaced and the caller's variable
            ' sees the new object. An existing instance is updated instead, and any fields not
            ' mapped here keep their old values.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The source list must be present because its Count is read directly. An empty
                ' source gives a fresh empty collection without calling ConvertList. In both cases
                ' the destination's old list is replaced, not merged.
                If source.WeeklyTimerSettingList.Count = DEF_NOU_CONST_0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current .LunchTime goes in as the ByRef destination, so the helper either
                ' fills that object or assigns a new one. The returned reference is then stored
                ' back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into directly and never created here, so it must already
                ' exist on dest. Only FaxPrint and PcPrint are copied.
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
        ''' <param name="sourceList">List of converting sources</param>
        ''' <returns>Created list</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim nCount As Integer = DEF_NOU_CONST_0
            Dim dest As New CWeeklyTimerSettingCollection
            Dim weeklySetting As CWeeklyTimerSetting
            ' For three source items this runs with indices 0, 1 and 2. For zero items it becomes
            ' 0 To -1 and does not run at all.
            For nCount = DEF_NOU_CONST_0 To sourceList.Count - DEF_NOU_CONST_1
                ' Each element gets its own new setting, so converted entries never share an
                ' object. OnTime and OffTime are written into without being assigned, so a new
                ' CWeeklyTimerSetting must already hold them.
                weeklySetting = New CWeeklyTimerSetting
                With weeklySetting
                    .IsEnable = sourceList.Item(nCount).IsEnable
                    .Week = sourceList.Item(nCount).Week
                    With .OnTime
                        .Enable = sourceList.Item(nCount).OnTime.Enable
                        .GmtDirection = sourceList.Item(nCount).OnTime.GmtDirection
                        .Hour = sourceList.Item(nCount).OnTime.Hour
                        .Minute = sourceList.Item(nCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(nCount).OffTime.Enable
                        .GmtDirection = sourceList.Item(nCount).OffTime.GmtDirection
                        .Hour = sourceList.Item(nCount).OffTime.Hour
                        .Minute = sourceList.Item(nCount).OffTime.Minute
                    End With
                End With
                ' Items are appended in source order, so position i in the result matches position
                ' i in the source.
                dest.Add(weeklySetting)
            Next

            Return dest
        End Function

        ''' <summary>
        ''' ConvertLunchTime
        ''' </summary>
        ''' <param name="source">Converting source</param>
        ''' <param name="dest">Destination for converting</param>
        ''' <returns>Converted object</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            ' This follows the same rule as ConvertItem: Nothing gets a new instance, and an
            ' existing one is overwritten in place.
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
        ''' ConvertOverTime
        ''' </summary>
        ''' <param name="source">Converting source</param>
        ''' <param name="dest">Destination for converting</param>
        ''' <returns>Converted object</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            ' Nothing gets a new COverTime, and an existing one is updated in place.
            If dest Is Nothing Then
                dest = New COverTime
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied unchanged, together with its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
