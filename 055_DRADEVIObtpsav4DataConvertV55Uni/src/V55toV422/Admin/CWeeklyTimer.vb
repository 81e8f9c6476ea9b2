' Converts a weekly timer's admin settings from the V55 data objects to the V422 ones. ConvertItem
' fills a destination that is either supplied by the caller or newly created, and passes each part
' to a helper: ConvertList handles the timer entries, and ConvertLunchTime and ConvertOverTime
' handle the single sub-objects. The permission flags are copied inline. Each helper follows the
' same pattern: it creates a target only when handed Nothing, then copies fields one by one, so a
' reused destination is updated in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace V55toV422.Admin
Public Class CWeeklyTimer


    ''' <summary>
    ''' dest is ByRef, so when the caller passes Nothing the new instance is both written back to
    ''' the caller's variable and returned. An existing destination is updated in place, except for
    ''' the settings list, which is always replaced.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer _
        , ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer _
        ) As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer

        If (dest Is Nothing) Then
            dest = New DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer
        End If


        With dest
            .IsEnable = source.IsEnable

            ' Count is read through CollectionBase. An empty source gets a fresh empty collection,
            ' which is what ConvertList would also produce, so entries already held by dest
            ' survive neither branch.
            If CType(source.WeeklyTimerSettingList, System.Collections.CollectionBase).Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current LunchTime is passed ByRef, so the helper fills the existing object when
            ' there is one. Because a property is passed, VB copies it in and writes it back after
            ' the call, and the return value is then assigned again.
            .LunchTime = ConvertLunchTime(source.LunchTime, _
                                          .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime _
                                        , .OverTime)

            ' Permission is not recreated. Its two flags are written into whatever Permission
            ' object dest already carries, so that object must exist.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With
        Return dest
    End Function

    ''' <summary>
    ''' 週別タイマーデータコレクションを変換します。
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        Dim listDestination As New CWeeklyTimerSettingCollection
        Dim destination As CWeeklyTimerSetting

        ' Builds a brand-new collection with one new setting per source entry, in index order. For
        ' example, a source with three entries yields three entries, with entry 0 first. OnTime
        ' and OffTime are filled field by field inside the objects that a new CWeeklyTimerSetting
        ' provides.
        For i = 0 To CType(sourceList, System.Collections.CollectionBase).Count - 1

            destination = New CWeeklyTimerSetting

            With destination
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
                With .OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With

            End With

            listDestination.Add(destination)

        Next

        Return listDestination

    End Function

    ''' <summary>
    ''' 昼休み別タイマーデータを変換します。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' As in ConvertItem, a target is created only when none is given. Otherwise the existing
        ' OnTime and OffTime objects are overwritten using the same four fields for each.
        If (dest Is Nothing) Then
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
    ''' OverTimeを変換します。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime

        If (dest Is Nothing) Then
            dest = New COverTime
        End If

        ' Copies the enable flag, the password value unchanged, and the password-enable flag.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
End Class
End Namespace
