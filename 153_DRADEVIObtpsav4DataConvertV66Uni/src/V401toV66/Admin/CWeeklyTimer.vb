' Converts the weekly timer part of the permanent admin settings from the V401 data objects to the
' V66 ones by copying each field to the field of the same name, with no value translated.
' ConvertItem is the entry point. It fills a destination that the caller supplies, or a new one,
' and builds the per-day setting list through ConvertList. It hands the lunch-time and overtime
' sub-objects to ConvertLunchTime and ConvertOverTime, and each of those reuses the object it is
' given or creates one.
Imports System.Xml.Serialization
Namespace V401toV66.Admin

    Public Class CWeeklyTimer

#Region "Method"
        ''' <summary>
        ''' 全日毎に指定された時間だけ使用可能にすることの設定を保持
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            ' When the caller passes Nothing, a new object is created, and because dest is ByRef
            ' the caller's variable also ends up referring to it.
            If dest Is Nothing Then dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' Both branches end in a freshly built collection, since ConvertList of an empty
                ' list is also empty, so any list already held by dest is replaced either way.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current dest.LunchTime is passed in so that instance is filled in place; if
                ' it is Nothing a new one is made, and the returned object is stored back either
                ' way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is filled in place with no null check, so both source.Permission and
                ' dest.Permission must already be non-null here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Items are appended in source index order, so position i in the result matches
            ' position i in the source; an empty source gives an empty list.
            For i = 0 To sourceList.Count - 1
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' OnTime and OffTime are written through the new setting's own sub-objects, so
                    ' a freshly constructed V66 setting must already hold non-null instances of
                    ' both.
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
                destList.Add(dest)
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Copies the enable flag and the on and off times of the lunch-time window into the given
        ''' or a new V66 object.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            '3.2.7Bug1353対応（ログイン時間ボタン表示設定を保持）
            If dest Is Nothing Then dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        ''' Copies the overtime mode flag, its password and the password-enable flag unchanged into
        ''' the given or a new V66 object.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            '3.2.7Bug1353対応（残業モードパスワード設定を保持）
            If dest Is Nothing Then dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function
#End Region

    End Class

End Namespace
