' Converts a V50 weekly timer setting into its V69 counterpart, field by field. ConvertItem is the
' entry point: it copies the enable flag and the permission flags itself and hands the nested
' parts to ConvertList, ConvertLunchTime and ConvertOverTime. Each of these reads only from the
' V50 object and writes into V69 objects. The helpers that take a ByRef dest fill an existing V69
' object when the caller passes one, or create a new one when it is Nothing. ConvertList always
' builds a new collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace V50toV69.Admin
''' <summary>
''' Class contain convert method
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' Convert V50 object to V69 object
    ''' </summary>
    ''' <param name="source">the source object need to convert</param>
    ''' <param name="dest">if dest is nothing new will created</param>
    ''' <returns></returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, the caller's variable is also set to the newly created object,
        ' not just the return value. The source and each nested object it reads must be
        ' non-Nothing, or a NullReferenceException is raised.
        If dest Is Nothing Then
            dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' Both branches give dest a new collection, so entries already in dest are discarded.
            ' An empty source skips the loop and yields a fresh empty V69 collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current .LunchTime is passed ByRef, so the helper fills the existing object when
            ' there is one. Only when the property is Nothing does the helper create a new object,
            ' which is then written back through the assignment.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not replaced. Its two print flags are written into whatever Permission
            ' object dest already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Convert list weekly timer setting
    ''' </summary>
    ''' <param name="sourceList">the source list</param>
    ''' <returns>converted list</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim oWeeklyTimerSetting As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim oWeeklyTimerSettingList As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Each source entry becomes a new V69 setting, appended in source order. For example,
        ' three source entries indexed 0 to 2 produce a three-entry list in the same order, each
        ' with its own OnTime and OffTime values copied.
        For i = 0 To sourceList.Count - 1
            oWeeklyTimerSetting = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With oWeeklyTimerSetting
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week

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
            oWeeklyTimerSettingList.Add(oWeeklyTimerSetting)
        Next
        Return oWeeklyTimerSettingList
    End Function

    ''' <summary>
    ''' Convert lunch time object
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">dest object</param>
    ''' <returns>the converted object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' This uses the same fill-or-create rule as ConvertItem. The caller's variable receives
        ' the new object when dest was Nothing.
        If dest Is Nothing Then
            dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Convert over time object
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">dest object</param>
    ''' <returns>the converted object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied exactly as stored in the V50 object, with no transformation.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
