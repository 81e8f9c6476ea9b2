' Validates a working day settings object against a definition object, checking year and month
' first and then the working day list, whose size must pass before each entry's day and enable
' values are checked. Each failure is recorded through setErrorItem with a WORKING_DAY_SETTING
' code, and the method returns False whenever the error list, cleared at the start, holds any
' entry.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Constant

Namespace Define.Valid.DevicePermanentSetting

    Public Class WorkingDayInf : Inherits CommonCheck

        Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWorkingDaySetting, _
                               ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.DevicePermanentSetting.CWorkingDayInf) As Boolean

            ' Cleared so failures from an earlier validation do not turn this result to False.
            Validater.ErrorLists.Clear()
            Dim wIndex As Integer

            With objCheckObject

                '■ WorkingDayInf Y ************************
                If (Not chkDefineItem(.Year, objDefObject.Year)) Then
                    setErrorItem(WORKING_DAY_SETTING.Year)
                End If

                '■ WorkingDayInf M ************************
                If (Not chkDefineItem(.Month, objDefObject.Month)) Then
                    setErrorItem(WORKING_DAY_SETTING.Month)
                End If

                '*********************************************************
                '■ CWorkingDayInf
                '*********************************************************
                If (.WorkingDaySettingList Is Nothing) Then
                    ' A missing list is treated as size "0", so only the size rule applies and no
                    ' entries are checked.
                    If (Not chkDefineItem("0", objDefObject.WorkingDaySettingList.ArraySize)) Then
                        setErrorItem(WORKING_DAY_SETTING.WorkingDaySettingList_ArraySize)
                    End If
                Else
                    ' Per-day checks run only after the count matches the definition's size; a
                    ' size error records no per-day errors.
                    If (Not chkDefineItem(.WorkingDaySettingList.Count.ToString(), objDefObject.WorkingDaySettingList.ArraySize)) Then
                        setErrorItem(WORKING_DAY_SETTING.WorkingDaySettingList_ArraySize)
                    Else
                        For wIndex = 0 To .WorkingDaySettingList.Count - 1
                            Dim o As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWorkingDay = .WorkingDaySettingList.Item(wIndex)
                            '■ CWorkingDay Day ************************
                            If (Not chkDefineItem(o.Day, _
                                                  objDefObject.WorkingDaySettingList.WorkingDay.Day)) Then
                                ' ErrorArrayPoint marks which list entry failed, e.g. a bad day in
                                ' the first entry records 0; it is set again before each error.
                                Validater.ErrorArrayPoint = wIndex
                                setErrorItem(WORKING_DAY_SETTING.WorkingDaySettingList_WorkingDay_Day)
                            End If
                            '■ CWorkingDay Enable ************************
                            If (Not chkDefineItem(o.Enable, _
                                                  objDefObject.WorkingDaySettingList.WorkingDay.Enable)) Then
                                Validater.ErrorArrayPoint = wIndex
                                setErrorItem(WORKING_DAY_SETTING.WorkingDaySettingList_WorkingDay_Enable)
                            End If
                            o = Nothing
                        Next wIndex
                    End If
                End If

            End With

            '■ CWorkingDayInf ＥＮＤ **********************************************

            If (Validater.ErrorLists.Count > 0) Then Return False
            Return True


        End Function


    End Class

End Namespace
