' Copies a V52 weekly timer admin setting into its V60 counterpart, field by field. ConvertItem is
' the entry point. It fills the V60 object, hands the per-day schedule list to ConvertList and the
' lunch and overtime parts to ConvertLunchTime and ConvertOverTime, then copies the two print
' permission flags itself. ConvertItem, ConvertLunchTime and ConvertOverTime take their target
' ByRef and create it when it is Nothing, so a caller may pass an existing V60 object to refill or
' Nothing to get a fresh one. ConvertList always builds a new collection. No source object or
' nested part is checked for Nothing, so each must be present.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Namespace V52toV60.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, an object created here when dest is Nothing is also written back
        ''' to the caller's variable, and that same object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            'dest の初期生成
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a fresh empty V60 collection, which is also what
                ' ConvertList returns for zero items; either way the list on dest is replaced,
                ' never merged with what it held before.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current V60 property is passed as the ByRef target, so an existing LunchTime
                ' object is refilled in place and a missing one is created; assigning the result
                ' back stores the object in both cases, and OverTime on the next line works the
                ' same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into, not created, so the V60 object must already carry
                ' one or this block raises a NullReferenceException.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' [CWeeklyTimerSetting]群の変換を行う
        ''' </summary>
        ''' <param name="sourceList">変換元 [CWeeklyTimerSetting]群</param>
        ''' <returns>処理結果[CWeeklyTimerSetting]群</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new V60 collection in the function's implicit return variable and appends
            ' one converted entry per source entry in index order; for example, three source
            ' entries give three entries at indexes 0 to 2, and zero give an empty collection.
            Dim i As Integer = 0
            ConvertList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For i = 0 To sourceList.Count - 1
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' OnTime and OffTime are filled in place on the new entry, so they must
                    ' already exist on a freshly constructed V60 setting.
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
                ConvertList.Add(dest)
            Next
        End Function

        ''' <summary>
        ''' [CLunchTime] の変換を行う
        ''' </summary>
        ''' <param name="source">変換元[CLunchTime]</param>
        ''' <param name="dest">変換先[CLunchTime]</param>
        ''' <returns>変換後[CLunchTime]</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            'dest の初期生成
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            ' dest keeps its identity: an existing object is overwritten field by field, and its
            ' OnTime and OffTime must exist because they are written into rather than replaced.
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
        ''' [COverTime] の変換を行う
        ''' </summary>
        ''' <param name="source">変換元[COverTime]</param>
        ''' <param name="dest">変換先[COverTime]</param>
        ''' <returns>変換後[COverTime]</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
            'dest の初期生成
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' Only the enable flag and the two password fields are copied, and the password value
            ' is carried over unchanged.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
