' Converts the weekly on/off timer settings, including lunch break, overtime and print permission,
' from v3.2 to v6.13 objects. ConvertItem drives the conversion: it copies the top-level flag and
' builds the per-day list through ConvertList. It then passes the destination's own LunchTime and
' OverTime objects to ConvertLunchTime and ConvertOverTime. Those helpers fill the objects in
' place, or allocate them when they are absent.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter

Namespace V32toV613.Admin

    Public Class CWeeklyTimer


        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim _CWeeklyTimer As v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer

            ' When dest is Nothing, a new timer is created and returned; because dest is ByRef,
            ' the caller's variable receives it too.
            If dest Is Nothing Then
                dest = New v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer

            End If
            _CWeeklyTimer = dest


            With _CWeeklyTimer
                ' Enable
                .IsEnable = source.IsEnable
                ' overWrite

                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' The day list is always replaced, never merged. An empty source gives a new
                    ' empty collection, so entries already in the destination are dropped in both
                    ' branches.
                    .WeeklyTimerSettingList = New  _
                            v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime object is passed in ByRef, and the helper creates one when
                ' it is Nothing. The returned object is assigned back, so the property ends up
                ' non-null either way, and the same holds for OverTime.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written field by field, so the destination must already hold a
                ' Permission object.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With


            Return dest


        End Function


        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As  _
                v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim _IntCount As Integer = 0

            Dim _CWeeklyTimerSettingCollection As New  _
                        v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _CWeeklyTimerSetting As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Each source entry yields a new setting object, appended in the same order. A source
            ' with Count 0 never runs the loop body and returns an empty collection.
            For _IntCount = 0 To source.Count - 1
                _CWeeklyTimerSetting = New v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                _CWeeklyTimerSetting.IsEnable = source.Item(_IntCount).IsEnable
                _CWeeklyTimerSetting.Week = source.Item(_IntCount).Week

                With _CWeeklyTimerSetting
                    With .OnTime
                        ' On and off times each carry an enable flag, a GMT direction, an hour and
                        ' a minute, all copied unchanged with no range checks.
                        .Enable = source.Item(_IntCount).OnTime.Enable
                        .GmtDirection = source.Item(_IntCount).OnTime.GmtDirection
                        .Hour = source.Item(_IntCount).OnTime.Hour
                        .Minute = source.Item(_IntCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(_IntCount).OffTime.Enable
                        .GmtDirection = source.Item(_IntCount).OffTime.GmtDirection
                        .Hour = source.Item(_IntCount).OffTime.Hour
                        .Minute = source.Item(_IntCount).OffTime.Minute
                    End With
                End With


                _CWeeklyTimerSettingCollection.Add(_CWeeklyTimerSetting)
            Next

            Return _CWeeklyTimerSettingCollection

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim _ClunchTime As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            _ClunchTime = dest

            With _ClunchTime
                ' Enable
                .IsEnable = source.IsEnable
                ' OnTime and OffTime are written into the destination's existing nested objects
                ' rather than replaced, so those objects must already exist.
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

        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim _COverTime As v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            _COverTime = dest
            With _COverTime
                ' Only the enable flag, the password and the password-enable flag are transferred
                ' for overtime.
                .IsEnable = source.IsEnable

                ' パスワードに暗号化されたデータが入ってきていたらそのまま設定
                .Password = source.Password

                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest


        End Function


    End Class

End Namespace
