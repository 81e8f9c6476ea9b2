' Checks a weekly-timer permanent setting against a definition object, one field at a time. Each
' value goes to the inherited chkDefineItem with its matching definition entry, and a false result
' records that field's WEEKLY_TIMER constant through setErrorItem into ErrorLists. The fields
' checked are the timer's Enable, the list of schedule entries, lunch time and over time.
' ErrorLists is emptied at the start of Valids, so callers must read the recorded errors before
' the next validation call.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define

Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>週間タイマー</summary>
    Public Class WeeklyTimer    'BTSE-Framework用
        Inherits DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check.CommonCheck

        ''' <summary>
        ''' objCheckObject holds the values to check and objDefObject holds the definition for each
        ''' field. No check stops the method early, so one call collects every failing field and not
        ''' just the first one.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                      ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DevicePermanentSetting.CWeeklyTimer) As Boolean
            ' Clearing first keeps errors left from an earlier validation from changing this
            ' call's result.
            ErrorLists.Clear()
            With objCheckObject
                'Enable
                If Not chkDefineItem(.Enable, objDefObject.Enable) Then
                    setErrorItem(Constant.Fixed.WEEKLY_TIMER.Enable)
                End If
                'WeeklyTimerSetting(Array)
                If .WeeklyTimerSettingList Is Nothing Then
                    If Not chkDefineItem("0", objDefObject.WeeklyTimerSettingList.ArraySize) Then
                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_ArraySize)
                    End If
                Else
                    Dim intCount As Integer = .WeeklyTimerSettingList.Count    '2013
                    ' The count is passed as text; for example, a list of 7 entries is checked as
                    ' "7" against ArraySize.
                    If Not chkDefineItem(intCount.ToString, objDefObject.WeeklyTimerSettingList.ArraySize) Then
                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_ArraySize)
                    Else
                        ' Per-entry checks run only after the size check passes, so a list of the
                        ' wrong length reports just the size error.
                        For i As Integer = 0 To .WeeklyTimerSettingList.Count - 1
                            'Valit Each WeeklyTimerSettingList
                            With .WeeklyTimerSettingList.Item(i)
                                'Enable
                                If Not chkDefineItem(.Enable, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.Enable) Then
                                    ' ErrorArrayPoint is set to the entry's index before each
                                    ' setErrorItem in this loop, so the recorded error can be tied
                                    ' to that entry. For example, a rejected Week in the third
                                    ' entry is recorded with index 2.
                                    ErrorArrayPoint = i
                                    setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_Enable)
                                End If
                                'Week
                                If Not chkDefineItem(.Week, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.Week) Then
                                    ErrorArrayPoint = i
                                    setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_Week)
                                End If
                                'OnTime
                                With .OnTime
                                    If Not chkDefineItem(.Hour, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OnTime.Hour) Then
                                        ErrorArrayPoint = i
                                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Hour)
                                    End If
                                    If Not chkDefineItem(.Minute, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OnTime.Minute) Then
                                        ErrorArrayPoint = i
                                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Minute)
                                    End If
                                End With
                                'OffTime
                                With .OffTime
                                    If Not chkDefineItem(.Hour, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OffTime.Hour) Then
                                        ErrorArrayPoint = i
                                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Hour)
                                    End If
                                    If Not chkDefineItem(.Minute, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OffTime.Minute) Then
                                        ErrorArrayPoint = i
                                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Minute)
                                    End If
                                End With
                            End With
                        Next
                    End If
                End If
                'LunchTime
                With .LunchTime
                    'Enable
                    If Not chkDefineItem(.Enable, objDefObject.LunchTime.Enable) Then
                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.LunchTime_Enable)
                    End If
                    'OnTime
                    With .OnTime
                        If Not chkDefineItem(.Hour, objDefObject.LunchTime.OnTime.Hour) Then
                            setErrorItem(Constant.Fixed.WEEKLY_TIMER.LunchTime_OnTime_Hour)
                        End If
                        If Not chkDefineItem(.Minute, objDefObject.LunchTime.OnTime.Minute) Then
                            setErrorItem(Constant.Fixed.WEEKLY_TIMER.LunchTime_OnTime_Minute)
                        End If
                    End With
                    'OffTime
                    With .OffTime
                        If Not chkDefineItem(.Hour, objDefObject.LunchTime.OffTime.Hour) Then
                            setErrorItem(Constant.Fixed.WEEKLY_TIMER.LunchTime_OffTime_Hour)
                        End If
                        If Not chkDefineItem(.Minute, objDefObject.LunchTime.OffTime.Minute) Then
                            setErrorItem(Constant.Fixed.WEEKLY_TIMER.LunchTime_OffTime_Minute)
                        End If
                    End With

                    Dim strFromTime As String
                    Dim strToTime As String
                    ' The order check runs only when both the timer and its lunch time report
                    ' IsEnable. It runs even if the hour or minute checks above have already
                    ' failed.
                    If objCheckObject.IsEnable = True Then
                        If objCheckObject.LunchTime.IsEnable = True Then     '2013.09.27
                            ' Padding each part to two digits makes string order follow time
                            ' order. For example, hour "9" and minute "5" give "0905", which sorts
                            ' before "1200"; unpadded, "95" would sort after it. PadLeft never
                            ' shortens, so longer values keep their length.
                            strFromTime = .OnTime.Hour.PadLeft(2, "0"c) + .OnTime.Minute.PadLeft(2, "0"c)
                            strToTime = .OffTime.Hour.PadLeft(2, "0"c) + .OffTime.Minute.PadLeft(2, "0"c)

                            ' An OnTime that sorts before OffTime is recorded as an error. For
                            ' example, On "1200" against Off "1300" compares below zero, while
                            ' equal times pass. The failure is filed under the same
                            ' LunchTime_OnTime_Hour constant as the hour check.
                            If (String.Compare(strFromTime, strToTime) < 0) Then
                                setErrorItem(Constant.Fixed.WEEKLY_TIMER.LunchTime_OnTime_Hour)
                            End If
                        End If
                    End If
                End With

                'OverTime
                With .OverTime
                    'Enable
                    If Not chkDefineItem(.Enable, objDefObject.OverTime.Enable) Then
                        setErrorItem(Constant.Fixed.WEEKLY_TIMER.OverTime_Enable)
                    End If
                    'Password
                    If .IsPasswordEnable Then
                        If Not chkDefineItem(.Password, objDefObject.OverTime.Password) Then
                            setErrorItem(Constant.Fixed.WEEKLY_TIMER.OverTime_Password)
                        End If
                    End If
                End With
            End With
            ' The result is True only if no check in this call recorded an error.
            If ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function
    End Class
End Namespace
