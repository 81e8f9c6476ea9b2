' Validates a weekly timer settings object against a definition object by passing each field to
' chkDefineItem and recording each failure through setErrorItem with a WEEKLY_TIMER code. The
' checks run in a fixed order: the top-level enable value, then the timer setting list (its size
' first, then each entry's enable, week and on/off hour and minute), then the lunch time block
' with an extra comparison of its on and off times, then the overtime block. The error list is
' cleared at the start, and its count afterwards decides the result, so the method returns True
' only when no check recorded an error.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Constant

Namespace Define.Valid.DevicePermanentSetting

    Public Class WeeklyTimer : Inherits CommonCheck

        ''' <summary>
        ''' Returns False when any check recorded an error; the recorded errors stay in
        ''' Validater.ErrorLists for the caller to read after the call.
        ''' </summary>
        Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer,
                               ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.DevicePermanentSetting.CWeeklyTimer) As Boolean

            ' Clearing first means only this call's failures count toward the result; errors left
            ' from an earlier validation would otherwise make this one return False.
            Validater.ErrorLists.Clear()

            With objCheckObject

                '■ WeeklyTimer Enable ************************
                If (Not chkDefineItem(.Enable,
                                      objDefObject.Enable)) Then
                    setErrorItem(WEEKLY_TIMER.Enable)
                End If

                '**************************************************************************
                '*
                '*　WeeklyTimerSettingList
                '*
                '**************************************************************************
                If (.WeeklyTimerSettingList Is Nothing) Then
                    ' A missing list is validated as a size of "0", so a definition that requires
                    ' entries reports a size error instead of the code reaching Count on Nothing.
                    If (Not chkDefineItem("0", objDefObject.WeeklyTimerSettingList.ArraySize)) Then
                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_ArraySize)
                    End If
                Else
                    Dim wCount As Integer = .WeeklyTimerSettingList.Count
                    ' Entries are checked only when the size passes, so a size error records no
                    ' per-entry errors; every entry is checked against the same single entry
                    ' definition.
                    If (Not chkDefineItem(wCount.ToString(), objDefObject.WeeklyTimerSettingList.ArraySize)) Then
                        setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_ArraySize)
                    Else
                        Dim index As Integer
                        For index = 0 To .WeeklyTimerSettingList.Count - 1
                            Dim wSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting _
                                = .WeeklyTimerSettingList.Item(index)
                            If (Not chkDefineItem(wSetting.Enable,
                                                  objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.Enable)) Then
                                ' The index is set before each per-entry error so the recorded
                                ' error points at the failing entry, e.g. a bad week on the third
                                ' entry records index 2.
                                Validater.ErrorArrayPoint = index
                                setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_Enable)
                            End If

                            If (Not chkDefineItem(wSetting.Week,
                                                  objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.Week)) Then
                                Validater.ErrorArrayPoint = index
                                setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_Week)
                            End If

                            Dim wOnTime As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CCommonTimeAccessValue _
                                = wSetting.OnTime
                            If (Not chkDefineItem(wOnTime.Hour,
                                                  objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OnTime.Hour)) Then
                                Validater.ErrorArrayPoint = index
                                setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Hour)
                            End If
                            If (Not chkDefineItem(wOnTime.Minute,
                                                  objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OnTime.Minute)) Then
                                Validater.ErrorArrayPoint = index
                                setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OnTime_Minute)
                            End If
                            wOnTime = Nothing

                            Dim wOffTime As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CCommonTimeAccessValue _
                                = wSetting.OffTime
                            If (Not chkDefineItem(wOffTime.Hour,
                                                  objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OffTime.Hour)) Then
                                Validater.ErrorArrayPoint = index
                                setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Hour)
                            End If
                            If (Not chkDefineItem(wOffTime.Minute,
                                                  objDefObject.WeeklyTimerSettingList.WeeklyTimerSetting.OffTime.Minute)) Then
                                Validater.ErrorArrayPoint = index
                                setErrorItem(WEEKLY_TIMER.WeeklyTimerSettingList_WeeklyTimerSetting_OffTime_Minute)
                            End If
                            wOffTime = Nothing

                            wSetting = Nothing
                        Next
                    End If
                End If

                '*********************************************************
                '■ CLunchTime
                '*********************************************************
                Dim LunchTime As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime = .LunchTime
                '■ LunchTime Enable ************************
                If (Not chkDefineItem(LunchTime.Enable,
                                      objDefObject.LunchTime.Enable)) Then
                    ' Lunch time and overtime errors are recorded without setting ErrorArrayPoint,
                    ' unlike the per-entry errors above.
                    setErrorItem(WEEKLY_TIMER.LunchTime_Enable)
                End If

                Dim LunchTimeOnTime As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CCommonTimeAccessValue = LunchTime.OnTime
                '■ OnTime Hour ************************
                If (Not chkDefineItem(LunchTimeOnTime.Hour,
                                      objDefObject.LunchTime.OnTime.Hour)) Then
                    setErrorItem(WEEKLY_TIMER.LunchTime_OnTime_Hour)
                End If
                '■ OnTime Minute ************************
                If (Not chkDefineItem(LunchTimeOnTime.Minute,
                                      objDefObject.LunchTime.OnTime.Minute)) Then
                    setErrorItem(WEEKLY_TIMER.LunchTime_OnTime_Minute)
                End If
                LunchTimeOnTime = Nothing

                Dim LunchTimeOffTime As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CCommonTimeAccessValue = LunchTime.OffTime
                '■ OffTime Hour ************************
                If (Not chkDefineItem(LunchTimeOffTime.Hour,
                                      objDefObject.LunchTime.OffTime.Hour)) Then
                    setErrorItem(WEEKLY_TIMER.LunchTime_OffTime_Hour)
                End If
                '■ OffTime Minute ************************
                If (Not chkDefineItem(LunchTimeOffTime.Minute,
                                      objDefObject.LunchTime.OffTime.Minute)) Then
                    setErrorItem(WEEKLY_TIMER.LunchTime_OffTime_Minute)
                End If
                LunchTimeOffTime = Nothing

                ' The time comparison runs only when both the timer and its lunch time report
                ' IsEnable, which is read separately from the Enable values checked above.
                If (objCheckObject.IsEnable AndAlso objCheckObject.LunchTime.IsEnable) Then
                    ' Each part is padded to two digits so the four-character strings compare in
                    ' time order, e.g. hour "9" and minute "5" give "0905", which sorts before
                    ' "1230".
                    Dim wS As String = LunchTime.OnTime.Hour.PadLeft(2, "0"c) & LunchTime.OnTime.Minute.PadLeft(2, "0"c)
                    Dim wE As String = LunchTime.OffTime.Hour.PadLeft(2, "0"c) & LunchTime.OffTime.Minute.PadLeft(2, "0"c)
                    ' An on time earlier than the off time records an error, e.g. on "1200"
                    ' against off "1300" compares negative; equal or later on times record nothing
                    ' here, and the error uses the on-time hour code.
                    If (String.Compare(wS, wE) < 0) Then
                        setErrorItem(WEEKLY_TIMER.LunchTime_OnTime_Hour)
                    End If
                End If
                LunchTime = Nothing

                '*********************************************************
                '■ COverTime
                '*********************************************************
                Dim OverTime As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime = .OverTime
                '■ OverTime Enable ************************
                If (Not chkDefineItem(OverTime.Enable,
                                      objDefObject.OverTime.Enable)) Then
                    setErrorItem(WEEKLY_TIMER.OverTime_Enable)
                End If

                '■ OverTime Password ************************
                If (OverTime.IsPasswordEnable) Then
                    If (Not chkDefineItem(OverTime.Password,
                                          objDefObject.OverTime.Password)) Then
                        setErrorItem(WEEKLY_TIMER.OverTime_Password)
                    End If
                End If
                OverTime = Nothing

            End With

            '■ CWeeklyTimer ＥＮＤ **********************************************

            If (Validater.ErrorLists.Count > 0) Then Return False
            Return True


        End Function

    End Class

End Namespace
