' Converts the administrator time settings of the V52 device model into their V5211 counterparts,
' field by field, with no value translation. ConvertList builds a new weekly timer collection.
' ConvertLunchTime and ConvertOverTime fill a target the caller supplies, or create one when it is
' Nothing, and hand that same object back through both the ByRef argument and the return value.
' The three methods share no state and can be called in any order.
Namespace V52tov5211.Admin
    Public Class CWeeklyTimer

        '******************************************************************************
        '   [METHOD NAME]   ConvertList
        '   [DESCRIPTION]   変換リスト
        '******************************************************************************
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The index-based walk keeps the target entries in source order. An empty source
            ' yields an empty collection, and a source of Nothing raises NullReferenceException on
            ' Count.
            Dim intCount As Integer = 0
            Dim destList As New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For intCount = 0 To sourceList.Count - 1
                ' A new target entry is made on each pass, so no two list positions share one
                ' object.
                Dim objWeeklyTimerSetting As New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With objWeeklyTimerSetting
                    .IsEnable = sourceList(intCount).IsEnable
                    .Week = sourceList(intCount).Week
                    ' On and off times carry the same four fields. Both nested objects must
                    ' already exist on the new entry, because neither is assigned here.
                    With .OnTime
                        .Enable = sourceList(intCount).OnTime.Enable
                        .GmtDirection = sourceList(intCount).OnTime.GmtDirection
                        .Hour = sourceList(intCount).OnTime.Hour
                        .Minute = sourceList(intCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intCount).OffTime.Enable
                        .GmtDirection = sourceList(intCount).OffTime.GmtDirection
                        .Hour = sourceList(intCount).OffTime.Hour
                        .Minute = sourceList(intCount).OffTime.Minute
                    End With
                End With
                destList.Add(objWeeklyTimerSetting)
            Next
            Return destList
        End Function
        '******************************************************************************
        '   [METHOD NAME]   ConvertLunchTime
        '   [DESCRIPTION]   昼休み時間を変換する 
        '******************************************************************************
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Creating the target here also writes it back to the caller's variable through ByRef.
            ' Callers can therefore pass Nothing and use either the argument or the return value.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
            ' This is the same object that dest now refers to.
            Return dest
        End Function
        '******************************************************************************
        '   [METHOD NAME]   ConvertOverTime
        '   [DESCRIPTION]   時間外変換する 
        '******************************************************************************
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Uses the same ByRef pattern as ConvertLunchTime: a missing target is created and
            ' returned both ways.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                ' Only these three fields are set, so any other members of an existing target keep
                ' their previous values.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
