' Checks the date and time tab against the allowed sets in the definition object. The fields are
' the year, month, day, hour and minute, the time zone offset with its sign, hour and minute, and
' the summer time flag and value. Valids clears the shared Validater.ErrorLists, records a
' distinct constant for each failing field through CommonCheck.setErrorItem, and returns False
' when the list is non-empty.
Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' 日付・時刻タブのチェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DateTime
        Inherits DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Valid.Check.CommonCheck

        ''' <summary>
        ''' 項目チェック
        ''' </summary>
        ''' <param name="objCheckObject">対象dataObject</param>
        ''' <param name="objDefObject">許容範囲dataObject</param>
        ''' <returns>チェック結果</returns>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CDateTimeSetting, ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.DevicePermanentSetting.CDateTime) As Boolean

            'error list clear
            Validater.ErrorLists.Clear()

            'チェックメソッド 
            With objCheckObject
                ' The checked values sit under ComDateTime while their allowed sets sit under
                ' objDefObject.Time, so the two paths differ by name.
                With .ComDateTime
                    '年度
                    If (chkDefineItem(.Year, objDefObject.Time.Year) = False) Then
                        CommonCheck.setErrorItem(Constant.Fixed.DATE_TIME.Time_Year)
                    End If
                    '月
                    If (chkDefineItem(.Month, objDefObject.Time.Month) = False) Then
                        CommonCheck.setErrorItem(Constant.Fixed.DATE_TIME.Time_Month)
                    End If
                    '日
                    If (chkDefineItem(.Day, objDefObject.Time.Day) = False) Then
                        CommonCheck.setErrorItem(Constant.Fixed.DATE_TIME.Time_Day)
                    End If
                    '時
                    If (chkDefineItem(.Hour, objDefObject.Time.Hour) = False) Then
                        CommonCheck.setErrorItem(Constant.Fixed.DATE_TIME.Time_Hour)
                    End If
                    '分
                    If (chkDefineItem(.Minute, objDefObject.Time.Minute) = False) Then
                        CommonCheck.setErrorItem(Constant.Fixed.DATE_TIME.Time_Minute)
                    End If
                    ' From here to the matching End With, .Hour and .Minute read the time zone
                    ' offset, not the clock time checked just above, and they map to separate
                    ' TimeZone2 constants.
                    With .TimeZone2
                        '時間帯 - +
                        If (chkDefineItem(.GmtDirection, objDefObject.Time.TimeZone2.GmtDirection) = False) Then
                            CommonCheck.setErrorItem(Constant.Fixed.DATE_TIME.Time_TimeZone2_GmtDirection)
                        End If
                        '時
                        If (chkDefineItem(.Hour, objDefObject.Time.TimeZone2.Hour) = False) Then
                            CommonCheck.setErrorItem(Constant.Fixed.DATE_TIME.Time_TimeZone2_Hour)
                        End If
                        '分
                        If (chkDefineItem(.Minute, objDefObject.Time.TimeZone2.Minute) = False) Then
                            CommonCheck.setErrorItem(Constant.Fixed.DATE_TIME.Time_TimeZone2_Minute)
                        End If
                    End With
                End With
                ' SummerTime sits beside ComDateTime on the checked object, so this With leaves
                ' the time block; Enable and Value are checked separately, each against its own
                ' allowed set.
                With .SummerTime
                    'サマータイム有効
                    If (chkDefineItem(.Enable, objDefObject.SummerTime.Enable) = False) Then
                        CommonCheck.setErrorItem(Constant.Fixed.DATE_TIME.SummerTime_Enable)
                    End If
                    '設定値
                    If (chkDefineItem(.Value, objDefObject.SummerTime.Value) = False) Then
                        CommonCheck.setErrorItem(Constant.Fixed.DATE_TIME.SummerTime_Value)
                    End If
                End With
            End With


            'エラーリストに値が含まれている場合
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function

    End Class
End Namespace
