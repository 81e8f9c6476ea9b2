' Checks a working-day permanent setting against a definition object, field by field, in the same
' way as the other Valids checks. Year, Month, the list length and each entry's Day and Enable are
' passed to chkDefineItem. Each rejected value is recorded through setErrorItem into ErrorLists,
' which is emptied at the start of every call.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define

Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' 稼動日情報
    ''' </summary>
    Public Class WorkingDayInf  'BTSE-Framework用
        Inherits DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check.CommonCheck

        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWorkingDaySetting, _
                                      ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DevicePermanentSetting.CWorkingDayInf) As Boolean
            ' Earlier errors are dropped so that only this call's checks decide the result.
            ErrorLists.Clear()
            With objCheckObject
                'Year
                If Not chkDefineItem(.Year, objDefObject.Year) Then
                    setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.Year)
                End If
                'Month
                If Not chkDefineItem(.Month, objDefObject.Month) Then
                    setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.Month)
                End If
                'WorkingDaySetting Table(Array)
                If .WorkingDaySettingList Is Nothing Then
                    If Not chkDefineItem("0", objDefObject.WorkingDaySettingList.ArraySize) Then
                        setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.WorkingDaySettingList_ArraySize)    '2013.05.08
                    End If
                ElseIf Not chkDefineItem(.WorkingDaySettingList.Count.ToString, objDefObject.WorkingDaySettingList.ArraySize) Then
                    setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.WorkingDaySettingList_ArraySize)
                Else
                    ' Entries are examined only after the list length passes. Each entry's error
                    ' is recorded with ErrorArrayPoint set to its index, for example 0 for the
                    ' first day.
                    For i As Integer = 0 To .WorkingDaySettingList.Count - 1
                        'Valit Each WorkingDaySetting
                        With .WorkingDaySettingList.Item(i)
                            'Day
                            If Not chkDefineItem(.Day, objDefObject.WorkingDaySettingList.WorkingDay.Day) Then
                                ErrorArrayPoint = i
                                setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.WorkingDaySettingList_WorkingDay_Day)
                            End If
                            'Enable
                            If Not chkDefineItem(.Enable, objDefObject.WorkingDaySettingList.WorkingDay.Enable) Then
                                ErrorArrayPoint = i
                                setErrorItem(Constant.Fixed.WORKING_DAY_SETTING.WorkingDaySettingList_WorkingDay_Enable)
                            End If
                        End With
                    Next
                End If

            End With
            ' The result is True only when neither Year, Month, the list length nor any entry
            ' recorded an error.
            If ErrorLists.Count > 0 Then
                Return False
            Else
                Return True
            End If
        End Function
    End Class
End Namespace
