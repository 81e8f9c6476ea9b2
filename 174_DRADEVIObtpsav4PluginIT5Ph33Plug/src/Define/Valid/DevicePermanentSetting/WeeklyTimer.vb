' Validates a weekly timer setting field by field against a definition object whose entries
' describe the allowed values. Valids empties the shared Validater.ErrorLists, compares each field
' through chkDefineItem, and records failures with setErrorItem under a WEEKLY_TIMER constant.
' Timer list entries are checked only when the list size is accepted, and errors inside the list
' set Validater.ErrorArrayPoint to the entry index first. The lunch time also gets a cross-field
' order check when both the timer and the lunch time are enabled. Because this method and the soft
' key check share Validater, either call clears the other's errors.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.DevicePermanentSetting

Namespace Define.Valid.DevicePermanentSetting
    Public Class WeeklyTimer
        Inherits CommonCheck

        Public Overloads Shared Function Valids(ByVal objCheckObject As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer, ByVal objDefObject As Objects.DevicePermanentSetting.CWeeklyTimer) As Boolean
            Validater.ErrorLists.Clear()

            With objCheckObject
                ' chkDefineItem judges a value against the matching definition entry, and a False
                ' result becomes one error for that field.
                If Not chkDefineItem(.Enable, objDefObject.Enable) Then
                    setErrorItem(WEEKLY_TIMER.Enable)
                End If
                ' A missing list is judged as the string "0", so it passes or fails exactly as an
                ' empty list would.
                If .WeeklyTimerSettingList Is Nothing Then
                    If Not chkDefineItem("0", objDefObject.WeeklyTimerSettingList.ArraySize) Then
                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_ArraySize)
                    End If
                Else
                    Dim cnt As Int32 = .WeeklyTimerSettingList.Count
                    ' If the count is rejected, the loop is skipped, so no per-entry errors are
                    ' reported until the size is acceptable.
                    If Not chkDefineItem(cnt.ToString, objDefObject.WeeklyTimerSettingList.ArraySize) Then
                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_ArraySize)
                    Else
                        Dim ix As Integer
                        For ix = 0 To .WeeklyTimerSettingList.Count - 1
                            With .WeeklyTimerSettingList.Item(ix)
                                If Not chkDefineItem(.Enable, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.Enable) Then
                                    ' The entry index is stored before each setErrorItem call so
                                    ' the error can be tied to entry ix. Several fields of one
                                    ' entry can each report with the same index.
                                    Validater.ErrorArrayPoint = ix
                                    setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_Enable)
                                End If
                                If Not chkDefineItem(.Week, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.Week) Then
                                    Validater.ErrorArrayPoint = ix
                                    setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_Week)
                                End If
                                With .OnTime
                                    If Not chkDefineItem(.Hour, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OnTime.Hour) Then
                                        Validater.ErrorArrayPoint = ix
                                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Hour)
                                    End If
                                    If Not chkDefineItem(.Minute, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OnTime.Minute) Then
                                        Validater.ErrorArrayPoint = ix
                                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Minute)
                                    End If
                                End With
                                With .OffTime
                                    If Not chkDefineItem(.Hour, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OffTime.Hour) Then
                                        Validater.ErrorArrayPoint = ix
                                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Hour)
                                    End If
                                    If Not chkDefineItem(.Minute, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OffTime.Minute) Then
                                        Validater.ErrorArrayPoint = ix
                                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Minute)
                                    End If
                                End With
                            End With
                        Next
                    End If
                End If
                With .LunchTime
                    If Not chkDefineItem(.Enable, objDefObject.LunchTime.Enable) Then
                        setErrorItem(WEEKLY_TIMER.LunchTime_Enable)
                    End If
                    With .OnTime
                        If Not chkDefineItem(.Hour, objDefObject.LunchTime.OnTime.Hour) Then
                            setErrorItem(WEEKLY_TIMER.LunchTime_OnTime_Hour)
                        End If
                        If Not chkDefineItem(.Minute, objDefObject.LunchTime.OnTime.Minute) Then
                            setErrorItem(WEEKLY_TIMER.LunchTime_OnTime_Minute)
                        End If
                    End With
                    With .OffTime
                        If Not chkDefineItem(.Hour, objDefObject.LunchTime.OffTime.Hour) Then
                            setErrorItem(WEEKLY_TIMER.LunchTime_OffTime_Hour)
                        End If
                        If Not chkDefineItem(.Minute, objDefObject.LunchTime.OffTime.Minute) Then
                            setErrorItem(WEEKLY_TIMER.LunchTime_OffTime_Minute)
                        End If
                    End With
                    ' The order check runs only when both IsEnable flags are set, even though the
                    ' lunch fields above are validated regardless of them.
                    If objCheckObject.IsEnable AndAlso objCheckObject.LunchTime.IsEnable Then
                        ' Each part is left-padded to two digits to form an HHMM string. Hour "9"
                        ' and Minute "5" become "0905", and off time "13" and "0" become "1300".
                        ' PadLeft never truncates, so a three-character part would make the string
                        ' longer and throw off the comparison.
                        Dim lunchTimeOn As String = .OnTime.Hour.PadLeft(2, "0"c) & .OnTime.Minute.PadLeft(2, "0"c)
                        Dim lunchTimeOff As String = .OffTime.Hour.PadLeft(2, "0"c) & .OffTime.Minute.PadLeft(2, "0"c)

                        ' Comparing "0905" with "1300" gives a negative result, so this pair is
                        ' flagged with the TimeFormat status and reported against the on-time
                        ' hour. Equal times, or an on time that sorts after the off time, pass.
                        If String.Compare(lunchTimeOn, lunchTimeOff) < 0 Then
                            Validater.ErrorStatus = ERR_STATUS.TimeFormat
                            'Error Item Lunch Time Setting On
                            setErrorItem(WEEKLY_TIMER.LunchTime_OnTime_Hour)
                        End If
                    End If
                End With
                With .OverTime
                    If Not chkDefineItem(.Enable, objDefObject.OverTime.Enable) Then
                        setErrorItem(WEEKLY_TIMER.OverTime_Enable)
                    End If
                    ' AndAlso skips the password check entirely when passwords are disabled, so
                    ' any stored password is then ignored.
                    If .IsPasswordEnable AndAlso Not chkDefineItem(.Password, objDefObject.OverTime.Password) Then
                        setErrorItem(WEEKLY_TIMER.OverTime_Password)
                    End If
                End With
            End With

            ' The result depends only on whether any check above recorded an error.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function

    End Class
End Namespace
