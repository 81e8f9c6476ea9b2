' Checks a working-day permanent setting against a definition of allowed values, using
' chkDefineItem from CommonCheck. Each failing field is recorded in the shared Validater error
' list, which is cleared at the start of each call. Year and month are checked first, then the
' size of the day list, and then each day's Day and Enable values. Valids returns False when any
' error was recorded.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device

Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' Valids is Shared and keeps no instance state; error details go to Validater.
    ''' </summary>
    Public Class WorkingDayInf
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
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWorkingDaySetting _
                                      , ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Objects.DevicePermanentSetting.CWorkingDayInf) As Boolean
            'チェック作業準備
            Validater.ErrorLists.Clear()


            ' The loop index is copied to ErrorArrayPoint when a day entry fails.
            Dim aIdx As Integer

            With objCheckObject
                '*****同一性判断 Start *****
                '■Working Day Setting
                If chkDefineItem(.Year, objDefObject.Year) = False Then
                    setErrorItem(WORKING_DAY_SETTING.Year)
                End If
                If chkDefineItem(.Month, objDefObject.Month) = False Then
                    setErrorItem(WORKING_DAY_SETTING.Month)
                End If
                If .WorkingDaySettingList Is Nothing Then
                    ' A missing list is checked as a size of "0", so it is accepted only if the
                    ' definition allows an empty list.
                    If chkDefineItem("0", objDefObject.WorkingDaySettingList.ArraySize) = False Then
                        setErrorItem(WORKING_DAY_SETTING.WorkingDaySettingList_ArraySize)
                    End If
                Else
                    ' The count is compared as text; for example, 31 entries becomes "31". Day
                    ' entries are checked only when this size passes.
                    If chkDefineItem(.WorkingDaySettingList.Count.ToString, objDefObject.WorkingDaySettingList.ArraySize) = False Then
                        setErrorItem(WORKING_DAY_SETTING.WorkingDaySettingList_ArraySize)
                    Else
                        ' Every entry is checked against the same single WorkingDay definition.
                        For aIdx = 0 To .WorkingDaySettingList.Count - 1
                            With .WorkingDaySettingList.Item(aIdx)
                                If chkDefineItem(.Day, objDefObject.WorkingDaySettingList.WorkingDay.Day) = False Then
                                    ' The index is set before the error is recorded so the error
                                    ' points at the failing day entry.
                                    Validater.ErrorArrayPoint = aIdx
                                    setErrorItem(WORKING_DAY_SETTING.WorkingDaySettingList_WorkingDay_Day)
                                End If
                                If chkDefineItem(.Enable, objDefObject.WorkingDaySettingList.WorkingDay.Enable) = False Then
                                    Validater.ErrorArrayPoint = aIdx
                                    setErrorItem(WORKING_DAY_SETTING.WorkingDaySettingList_WorkingDay_Enable)
                                End If
                            End With
                        Next
                    End If
                End If

                '*****同一性判断 End *****
            End With

            ' Any recorded error, whether on year, month, size or a day entry, makes the result
            ' False.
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
