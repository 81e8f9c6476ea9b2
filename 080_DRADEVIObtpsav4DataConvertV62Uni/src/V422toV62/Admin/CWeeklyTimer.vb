' Copies a V422 weekly timer admin setting into the V62 object model field by field, without
' changing any value. ConvertItem fills the top-level object and hands the schedule list, lunch
' break and overtime parts to ConvertList, ConvertLunchTime and ConvertOverTime, then stores their
' results back on the destination. Helpers that take a ByRef dest create it when it is Nothing, so
' the caller's variable ends up pointing at the filled object, which is also returned. Source
' objects are never checked for Nothing, so every source part read here must exist.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V422toV62.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace V422toV62.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' CWeeklyTimer
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V422.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Device.AdminSetting.Permanent.CWeeklyTimer) As Device.AdminSetting.Permanent.CWeeklyTimer
            ' Creating dest here also updates the caller's variable because it is ByRef. A
            ' non-Nothing dest is overwritten in place rather than replaced.
            If dest Is Nothing Then
                dest = New Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Either branch installs a new collection and drops any list dest held. For an
                ' empty source, ConvertList would also yield an empty collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing .LunchTime ByRef lets the helper reuse the existing object or create one
                ' when it is Nothing. The returned reference is then stored back on dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest.Permission must already be non-Nothing.
                ' Only its two print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' WeeklyTimerSetting
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a fresh collection with one new setting per source entry, in the same order,
            ' so index i in the result matches index i in the source. For example, three source
            ' entries give three new items, and an empty source gives an empty collection.
            Dim _index As Integer = 0
            Dim destList As New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim dest As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For _index = 0 To sourceList.Count - 1
                dest = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With dest
                    .IsEnable = sourceList(_index).IsEnable
                    .Week = sourceList(_index).Week
                    ' OnTime and OffTime are filled in place on the newly constructed setting, so
                    ' its constructor must supply them. Each time keeps its GMT direction, hour
                    ' and minute unchanged.
                    With .OnTime
                        .Enable = sourceList(_index).OnTime.Enable
                        .GmtDirection = sourceList(_index).OnTime.GmtDirection
                        .Hour = sourceList(_index).OnTime.Hour
                        .Minute = sourceList(_index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(_index).OffTime.Enable
                        .GmtDirection = sourceList(_index).OffTime.GmtDirection
                        .Hour = sourceList(_index).OffTime.Hour
                        .Minute = sourceList(_index).OffTime.Minute
                    End With
                End With
                destList.Add(dest)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' LunchTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V422.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Device.AdminSetting.Permanent.Parameter.CLunchTime) As Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same pattern as ConvertItem: a Nothing dest is created, otherwise the existing
            ' object is overwritten. Its OnTime and OffTime must therefore be non-Nothing.
            If dest Is Nothing Then
                dest = New Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' OverTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V422.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Device.AdminSetting.Permanent.Parameter.COverTime) As Device.AdminSetting.Permanent.Parameter.COverTime
            ' Password and its enable flag are copied exactly as stored in the source, with no
            ' conversion.
            If dest Is Nothing Then
                dest = New Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
