' Copies a V70 weekly timer admin setting into its V74 counterpart, field by field. ConvertItem is
' the entry point. It fills a supplied or newly created target, then passes the day list, lunch
' time and over time to ConvertList, ConvertLunchTime and ConvertOverTime in turn. The day list is
' always rebuilt as a new collection. The lunch time and over time objects already on the target
' are updated in place when present. Each helper returns its target so the caller can assign the
' result back.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Namespace V70toV74.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' 変換を行う(既存オブジェクトしようの場合)
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The target is optional: passing Nothing creates a fresh V74 object, which reaches the
        ' caller both through the ByRef argument and through the return value.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        '--メンバー数--
        With DirectCast(dest, DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer)
            .IsEnable = source.IsEnable

            ' Both branches install a new collection, so any day entries the target held before
            ' are dropped; an empty source simply yields an empty list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)

            End If

            ' The target's current lunch time and over time objects are passed in so they are
            ' reused; the helpers create new ones only when these are Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission flags are written into the target's existing Permission object rather
            ' than replacing it.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' メンバー数分のコレクションの変換を行う
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Dim ci As Integer = 0
        Dim destList As New CWeeklyTimerSettingCollection

        ' Entries are converted in source order, each into a new V74 setting, so the entry at
        ' index 3 in the source becomes the entry at index 3 in the result.
        For ci = 0 To sourceList.Count - 1
            Dim dest As New CWeeklyTimerSetting

            dest.IsEnable = sourceList.Item(ci).IsEnable
            dest.Week = sourceList.Item(ci).Week

            With dest
                ' Start and end times carry the GMT direction as well as hour and minute, and all
                ' four values are copied unchanged without any time-zone shift.
                With .OnTime
                    .Enable = sourceList.Item(ci).OnTime.Enable
                    .GmtDirection = sourceList.Item(ci).OnTime.GmtDirection
                    .Hour = sourceList.Item(ci).OnTime.Hour
                    .Minute = sourceList.Item(ci).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(ci).OffTime.Enable
                    .GmtDirection = sourceList.Item(ci).OffTime.GmtDirection
                    .Hour = sourceList.Item(ci).OffTime.Hour
                    .Minute = sourceList.Item(ci).OffTime.Minute
                End With
            End With

            destList.Add(dest)
        Next

        Return destList
    End Function
    ''' <summary>
    ''' その他のクラス群の変換を行う
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        ' Same reuse rule as ConvertItem: an existing lunch time object is overwritten in place,
        ' and a missing one is created.
        If dest Is Nothing Then
            dest = New CLunchTime
        End If

        With DirectCast(dest, CLunchTime)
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
    ''' その他のクラス群の変換を行う
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
        If dest Is Nothing Then
            dest = New COverTime
        End If

        With DirectCast(dest, COverTime)
            .IsEnable = source.IsEnable
            ' The password and the flag saying whether it is enforced are copied as they are.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

End Class
End Namespace
