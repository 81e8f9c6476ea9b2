' Converts a weekly timer setting from the V515s data object model to the V63 model by copying
' values field by field into V63 objects. ConvertItem is the entry point: it fills or creates the
' destination, builds the per-day list through ConvertList, and hands the nested lunch-time and
' overtime objects to ConvertLunchTime and ConvertOverTime. Each method that takes a ByRef
' destination creates it when it is Nothing and otherwise overwrites that instance in place. It
' returns the same reference that the caller's variable now holds.
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V515stoV63.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter


Namespace V515stoV63.Admin
Public Class CWeeklyTimer


    '===============================================================================
    '説明  : Function名  WeeklyTimer ConvertItem(WeeklyTimer).
    '引数  : WeeklyTimer :コンバート元のオブジェクト
    '戻り値: V63 WeeklyTimer オブジェクト
    '===============================================================================
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Creating the destination here lets callers pass Nothing. An existing instance is updated
        ' rather than replaced, so any field not written below keeps its previous value.
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            '=======================
            '各曜日設定
            '=======================
            'nothing check
            If (source.WeeklyTimerSettingList.Count() = 0) Then
                ' An empty source list gives a fresh empty V63 collection, so with either branch
                ' the destination never keeps day entries from an earlier conversion.
                .WeeklyTimerSettingList = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                ' Any list the destination already had is replaced, not merged.
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The destination's current LunchTime is passed ByRef, so an existing object is reused
            ' and filled; a Nothing one is created inside ConvertLunchTime and written back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            '=========================
            'Permission
            '=========================
            With .Permission
                ' Only the two print permissions are copied, into the Permission object the
                ' destination already holds; no new Permission object is created here.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function


    '本当は格納先インスタンスは事前に作りたくない

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim Index As Integer = 0

        ' A new V63 entry is built for each source entry and added in the same order, so a source
        ' with seven day entries yields seven entries at matching indexes; with zero entries the
        ' loop body never runs and an empty collection is returned.
        Dim destList As New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim oWeeklyTimerSetting As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = Nothing
        For Index = 0 To sourceList.Count() - 1
            oWeeklyTimerSetting = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With oWeeklyTimerSetting

                .IsEnable = sourceList(Index).IsEnable
                .Week = sourceList(Index).Week
                ' On and off times are copied field by field, including GmtDirection, so the V63
                ' time keeps the same hour, minute and offset direction as the source with no time
                ' arithmetic.
                With .OnTime
                    .Enable = sourceList(Index).OnTime.Enable
                    .GmtDirection = sourceList(Index).OnTime.GmtDirection
                    .Hour = sourceList(Index).OnTime.Hour
                    .Minute = sourceList(Index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(Index).OffTime.Enable
                    .GmtDirection = sourceList(Index).OffTime.GmtDirection
                    .Hour = sourceList(Index).OffTime.Hour
                    .Minute = sourceList(Index).OffTime.Minute
                End With

            End With
            destList.Add(oWeeklyTimerSetting)
        Next
        Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Same create-or-reuse rule as ConvertItem: Nothing produces a new lunch-time object,
        ' otherwise the given one is overwritten.
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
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


    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Overtime follows the same create-or-reuse rule; the password is copied as is, together
        ' with its enable flag.
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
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
