' Copies a V52 weekly power timer setting into a V50 object field by field. ConvertItem creates
' the V50 object when the caller passes Nothing, then fills the enable flag, the per-day timer
' list, lunch time, overtime and print permission. ConvertList rebuilds the per-day list as a new
' collection. Lunch time and overtime are instead passed the destination's current sub-objects, so
' ConvertLunchTime and ConvertOverTime fill them in place and create them only when missing. Hour,
' minute and GMT direction values are copied unchanged, without range checks.
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52

Namespace v52toV50.Admin
''' <summary>
''' Converts the V52 weekly power on/off timer, lunch time and overtime settings into their V50
''' counterparts.
''' </summary>
Public Class CWeeklyTimer

    ''' <summary>
    ''' weekly timerの設定変換
    ''' </summary>
    ''' <param name="source">V52の設定</param>
    ''' <param name="dest">V50の設定</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V52.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V50.Device.AdminSetting.Permanent.CWeeklyTimer) As V50.Device.AdminSetting.Permanent.CWeeklyTimer

        '毎回生成されるのでそこは従う。それ以外は初期値のまま
        If dest Is Nothing Then dest = New V50.Device.AdminSetting.Permanent.CWeeklyTimer
        ' From here every write lands on dest. Lunch time and overtime below are passed dest's
        ' current sub-objects, so they are updated in place, or created when Nothing.
        With dest
            'weekly
            .IsEnable = source.IsEnable

            ' Either branch gives dest a new collection, so any timer entries it held before are
            ' dropped rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            'lunch time
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            'overtime
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)


            ' Only the fax and PC print permissions are copied, into the permission object dest
            ' already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' weekly timerの情報を変換
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As V52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim index As Integer = 0 'loop counter
        ' A new collection is built and returned on each call; the V52 collection is only read.
        Dim resultList As New V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For index = 0 To sourceList.Count - 1
            ' Despite its name, this is the V50 entry being built. Each source entry yields
            ' exactly one, so the result has the same count and order; for example, three weekday
            ' entries give three V50 entries.
            Dim source As New V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With source
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week
                With .OnTime
                    .Enable = sourceList(index).OnTime.Enable
                    .GmtDirection = sourceList(index).OnTime.GmtDirection
                    .Hour = sourceList(index).OnTime.Hour
                    .Minute = sourceList(index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(index).OffTime.Enable
                    .GmtDirection = sourceList(index).OffTime.GmtDirection
                    .Hour = sourceList(index).OffTime.Hour
                    .Minute = sourceList(index).OffTime.Minute
                End With
            End With
            resultList.Add(source)
        Next

        Return resultList
    End Function

    ''' <summary>
    ''' lunchtime情報の変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As V52.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V50.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' A missing destination is created. An existing one keeps its identity, and only its
        ' enable flag and its on and off time fields are overwritten.
        If dest Is Nothing Then dest = New V50.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' overtimeの設定変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As V52.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V50.Device.AdminSetting.Permanent.Parameter.COverTime) As V50.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Same pattern as lunch time: create the object when missing, then overwrite the enable
        ' flag, the password and the password's enable flag.
        If dest Is Nothing Then dest = New V50.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
