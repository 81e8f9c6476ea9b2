Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter


Namespace V50tov51.Admin

Public Class CWeeklyTimer

    ' ================================================================================
    ''' <summary>
    ''' CWeeklyTimerオブジェクトを変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ' ================================================================================
    Public Shared Function ConvertItem( _
                                         ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer _
                                       , ByRef dest As v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer _
                                        ) As v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, an object created here also reaches the caller's variable. An
        ' existing dest is updated in place rather than replaced.
        If dest Is Nothing Then dest = New v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer

        With dest

            .IsEnable = source.IsEnable
            ' An empty source list gives a new empty collection, the same result ConvertList would
            ' give, so the destination always gets its own collection. source and its
            ' WeeklyTimerSettingList must not be Nothing, because Count is read directly.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing dest's current LunchTime lets ConvertLunchTime fill that existing object in
            ' place. A new one is created only when it is Nothing, and the result is stored back
            ' into the property.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is filled in place, not created here, so dest.Permission must already
            ' exist. Only the fax-print and PC-print flags are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function

    ' ================================================================================
    ''' <summary>
    ''' CWeeklyTimerSettingオブジェクトのコレクションを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクトのコレクション</param>
    ''' <returns>変換後オブジェクトのコレクション</returns>
    ' ================================================================================
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Dim i As Integer = 0

        ' The new collection keeps the source order: source entry i becomes result entry i, so
        ' three source settings give three destination settings in the same sequence.
        Dim destList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection

        Dim setting As CWeeklyTimerSetting
        For i = 0 To sourceList.Count - 1
            ' A new setting is made for each entry, so no destination item shares a reference with
            ' the source. Its OnTime and OffTime are filled rather than assigned, so a freshly
            ' constructed setting must already hold them.
            setting = New CWeeklyTimerSetting

            With setting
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
            destList.Add(setting)
        Next

        Return destList

    End Function

    ' ================================================================================
    ''' <summary>
    ''' CLunchTimeオブジェクトを変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ' ================================================================================
    Public Shared Function ConvertLunchTime( _
                                             ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                           , ByRef dest As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            ) As CLunchTime

        ' Uses the same create-if-Nothing contract as ConvertItem. OnTime and OffTime are filled
        ' field by field (enable flag, GMT direction, hour, minute) on the objects dest already
        ' holds.
        If dest Is Nothing Then dest = New CLunchTime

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

    ' ================================================================================
    ''' <summary>
    ''' COverTimeオブジェクトを変換する
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ' ================================================================================
    Public Shared Function ConvertOverTime( _
                                            ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime _
                                          , ByRef dest As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime _
                                           ) As COverTime

        ' The password and its enable flag are copied as they are, with no re-encoding between
        ' versions.
        If dest Is Nothing Then dest = New COverTime

        With dest

            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With

        Return dest

    End Function

End Class

End Namespace
