' Converts weekly timer admin settings from the V66 data objects into the V421 ones. ConvertItem
' is the entry point. It fills a target supplied by the caller, or a new one, and rebuilds the
' day-by-day setting list through ConvertList. It hands the target's existing lunch-time and
' over-time sub-objects to ConvertLunchTime and ConvertOverTime so they are filled in place. Every
' helper copies field by field with no value translation, so each V421 field receives exactly the
' V66 value.
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Namespace V66toV421.Admin
    ''' <summary> WeeklyTimerコンバート処理
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' WeeklyTimerコンバート処理
        ''' </summary>
        ''' <param name="source">変換元(V66)WeeklyTimerオブジェクト</param>
        ''' <param name="dest">変換先(V421)WeeklyTimerオブジェクト</param>
        ''' <returns>変換先データ(V421)WeeklyTimerオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a target created here also replaces the caller's Nothing
            ' variable, and that same object is returned.
            If dest Is Nothing Then
                dest = New v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable
                ' Either branch installs a new collection, so any setting list already on dest is
                ' discarded rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current dest sub-objects are passed in so they are filled in place when
                ' present. The helpers create new ones only when these are Nothing, and the
                ' returned object is written back to the property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                '画面上に項目がないため、オーバーライドがない場合のために変換元の値を代入する。
                .Permission.FaxPrint = source.Permission.FaxPrint
                ' Like FaxPrint above, this writes into the existing Permission object, which this
                ' method never creates, so dest must already carry one.
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest

        End Function
        ''' <summary>
        ''' WeeklyTimerコンバート処理
        ''' </summary>
        ''' <param name="sourceList">変換元(V66)WeeklyTimerオブジェクト</param>
        ''' <returns>変換先データ(V421)WeeklyTimerオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim destCollection As New v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destItem As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Source order is preserved. An empty source runs the loop zero times and yields an
            ' empty collection, which gives the same result as the Count = 0 branch in
            ' ConvertItem.
            For index = 0 To sourceList.Count - 1
                destItem = New v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week
                    ' OnTime and OffTime are not created here, so a freshly constructed setting is
                    ' expected to already hold both objects; only their enable flag, GMT
                    ' direction, hour and minute are copied.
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
                destCollection.Add(destItem)
            Next
            Return destCollection
        End Function

        ''' <summary>
        ''' Copies the enable flag and the four on-time and off-time fields into dest, creating dest
        ''' only when it is Nothing. Any other fields on an existing dest are left untouched.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, the password and the password-enable flag unchanged, creating
        ''' dest only when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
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
