' Checks a weekly timer permanent setting against a definition object that lists the allowed
' values for each field, using chkDefineItem inherited from CommonCheck. Each failing field is
' recorded through setErrorItem into the shared Validater error list. Valids clears that list
' first, so the result reflects only this call. The timer list's size is checked before its
' entries, the lunch On and Off times are compared as HHMM text, and the overtime password is
' checked only when it is enabled. Valids returns False if any error was recorded.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device

Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant.Fixed

Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' Valids is Shared, so its error state lives in Validater rather than in an instance of this
    ''' class.
    ''' </summary>
    Public Class WeeklyTimer
        Inherits DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Valid.Check.CommonCheck

#Region "Valids"
        ''' <summary>
        ''' 入力系の値全てに対して規定されたものであるかをチェックする
        ''' (画面中一箇所でもエラーがあるとFalseを返す)
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象のクラス</param>
        ''' <param name="objDefObject">チェックの基準となるクラス</param>
        ''' <returns>True：OK　False：エラーあり</returns>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer _
                                        , ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.DevicePermanentSetting.CWeeklyTimer) As Boolean
            'チェック作業準備
            Validater.ErrorLists.Clear()

            ' The loop index is also written to Validater.ErrorArrayPoint, so an entry-level error
            ' can name which list entry failed.
            Dim aIdx As Integer

            With objCheckObject
                '*****同一性判断 Start *****
                If chkDefineItem(.Enable, objDefObject.Enable) = False Then
                    setErrorItem(WEEKLY_TIMER.Enable)
                End If

                '■Weekly Timer Setting
                If .WeeklyTimerSettingList Is Nothing Then
                    ' A missing list counts as zero entries, so it passes only if the definition
                    ' accepts an array size of "0".
                    If chkDefineItem("0", objDefObject.WeeklyTimerSettingList.ArraySize) = False Then
                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_ArraySize)
                    End If
                Else
                    ' The count is turned into text so it can be checked in the same form as the
                    ' "0" used for a missing list; for example, 7 entries becomes "7".
                    Dim aSize As Integer = .WeeklyTimerSettingList.Count
                    If chkDefineItem(aSize.ToString, objDefObject.WeeklyTimerSettingList.ArraySize) = False Then
                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_ArraySize)
                    Else
                        ' Entries are examined only when the size passes; with a rejected size, no
                        ' per-entry errors are recorded.
                        For aIdx = 0 To .WeeklyTimerSettingList.Count - 1
                            With .WeeklyTimerSettingList.Item(aIdx)
                                If chkDefineItem(.Enable, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.Enable) = False Then
                                    ' ErrorArrayPoint is set before each setErrorItem so the error
                                    ' carries the entry index; every entry is checked against the
                                    ' same single WeeklyTimerSetting definition.
                                    Validater.ErrorArrayPoint = aIdx
                                    setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_Enable)
                                End If
                                If chkDefineItem(.Week, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.Week) = False Then
                                    Validater.ErrorArrayPoint = aIdx
                                    setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_Week)
                                End If
                                ' Hour and minute of the On and Off times are checked separately,
                                ' so one entry can record up to four time errors.
                                With .OnTime
                                    If chkDefineItem(.Hour, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OnTime.Hour) = False Then
                                        Validater.ErrorArrayPoint = aIdx
                                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Hour)
                                    End If
                                    If chkDefineItem(.Minute, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OnTime.Minute) = False Then
                                        Validater.ErrorArrayPoint = aIdx
                                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Minute)
                                    End If
                                End With
                                With .OffTime
                                    If chkDefineItem(.Hour, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OffTime.Hour) = False Then
                                        Validater.ErrorArrayPoint = aIdx
                                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Hour)
                                    End If
                                    If chkDefineItem(.Minute, objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OffTime.Minute) = False Then
                                        Validater.ErrorArrayPoint = aIdx
                                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Minute)
                                    End If
                                End With
                            End With
                        Next
                    End If
                End If

                '■Lunch Time
                With .LunchTime
                    If chkDefineItem(.Enable, objDefObject.LunchTime.Enable) = False Then
                        setErrorItem(WEEKLY_TIMER.LunchTime_Enable)
                    End If
                    With .OnTime
                        If chkDefineItem(.Hour, objDefObject.LunchTime.OnTime.Hour) = False Then
                            setErrorItem(WEEKLY_TIMER.LunchTime_OnTime_Hour)
                        End If
                        If chkDefineItem(.Minute, objDefObject.LunchTime.OnTime.Minute) = False Then
                            setErrorItem(WEEKLY_TIMER.LunchTime_OnTime_Minute)
                        End If
                    End With
                    With .OffTime
                        If chkDefineItem(.Hour, objDefObject.LunchTime.OffTime.Hour) = False Then
                            setErrorItem(WEEKLY_TIMER.LunchTime_OffTime_Hour)
                        End If
                        If chkDefineItem(.Minute, objDefObject.LunchTime.OffTime.Minute) = False Then
                            setErrorItem(WEEKLY_TIMER.LunchTime_OffTime_Minute)
                        End If
                    End With

                    ' These HHMM strings are built only for the order check below.
                    Dim LunchOn As String
                    Dim LunchOff As String
                    ' The order check runs only when both the whole timer and lunch time are
                    ' enabled, and it runs even if the hour or minute checks above failed.
                    If objCheckObject.IsEnable AndAlso objCheckObject.LunchTime.IsEnable = True Then
                        ' 比較用文字列を作成
                        LunchOn = .OnTime.Hour.PadLeft(2, CChar("0")) + .OnTime.Minute.PadLeft(2, CChar("0"))
                        ' Padding to two digits makes text order follow time order; for example,
                        ' hour "9" and minute "5" give "0905", which sorts before "1030".
                        LunchOff = .OffTime.Hour.PadLeft(2, CChar("0")) + .OffTime.Minute.PadLeft(2, CChar("0"))

                        ' Off時刻がOn時刻以上かを確認
                        If String.Compare(LunchOn, LunchOff) < 0 Then
                            ' An error is raised when the On string sorts before the Off string;
                            ' for example, On "1200" and Off "1300" give a negative Compare, while
                            ' equal times give zero and pass. The status is set to TimeFormat
                            ' first, and then the error is recorded against the lunch On hour
                            ' field.
                            Validater.ErrorStatus = ERR_STATUS.TimeFormat
                            ' Lunch-time fields do not assign ErrorArrayPoint.
                            setErrorItem(WEEKLY_TIMER.LunchTime_OnTime_Hour)
                        End If
                    End If
                End With

                '■Over Time
                With .OverTime
                    If chkDefineItem(.Enable, objDefObject.OverTime.Enable) = False Then
                        setErrorItem(WEEKLY_TIMER.OverTime_Enable)
                    End If
                    '設定されている場合
                    If .IsPasswordEnable Then
                        ' The password is compared to the definition only when IsPasswordEnable is
                        ' true; otherwise it is not checked.
                        If chkDefineItem(.Password, objDefObject.OverTime.Password) = False Then
                            setErrorItem(WEEKLY_TIMER.OverTime_Password)
                        End If
                    End If
                End With

                '*****同一性判断 End *****
            End With

            ' An entry recorded by any section above makes the result False; the list is not
            ' cleared here, so its entries remain after return.
            If Validater.ErrorLists.Count > 0 Then
                '--->V4.0.0.0-78
                Return False
                '<---V4.0.0.0-78
            End If

            '--->V4.0.0.0-78
            Return True
            '<---V4.0.0.0-78
        End Function
#End Region
    End Class
End Namespace
