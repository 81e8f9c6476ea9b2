' Validates the power menu permanent setting against its definition object, one field at a time.
' Valids clears the shared Validater.ErrorLists and runs the inherited chkDefineItem on each field
' with its definition entry. On each failure it records the matching POWER key through
' setErrorItem without stopping, so a single call can report several bad fields. It returns False
' if any error was recorded and True otherwise.
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant.Fixed
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter

Namespace Define.Valid.DevicePermanentSetting
Public Class Power
    Inherits CommonCheck

    ''' ************************************************************************************************
    ''' <summary>
    '''     電源メニューのパラメータチェック
    ''' </summary>
    ''' <param name="objCheckObject">チェック対象オブジェクト</param>
    ''' <param name="objDefObject">定義書オブジェクト</param>
    ''' <returns>チェック結果</returns>
    ''' <remarks></remarks>
    ''' ************************************************************************************************
    Public Shared Function Valids(ByVal objCheckObject As DataObjectV65.Device.AdminSetting.Permanent.CPower, _
                                     ByVal objDefObject As Objects.DevicePermanentSetting.CPower) As Boolean

        'エラーリストをクリア
        Validater.ErrorLists.Clear()

        With objCheckObject

            ' Low power mode is checked first, and the error keys enter the list in the same order
            ' as these checks.
            With .LowPower
                If Not chkDefineItem(.Value, objDefObject.LowPower.Value) Then
                    '設定内容不正
                    '   →エラーを設定する
                    setErrorItem(Constant.Fixed.POWER.LowPower_Value)
                End If
            End With

            ' Sleep mode's enable flag and its value are checked separately, so both can fail in
            ' one call.
            With .SleepMode
                If Not chkDefineItem(.Enable, objDefObject.SleepMode.Enable) Then
                    '設定内容不正
                    '   →エラーを設定する
                    setErrorItem(Constant.Fixed.POWER.SleepMode_Enable)
                End If

                If Not chkDefineItem(.Value, objDefObject.SleepMode.Value) Then
                    '設定内容不正
                    '   →エラーを設定する
                    setErrorItem(Constant.Fixed.POWER.SleepMode_Value)
                End If
            End With

            ' The power save key sits directly on the checked object, not inside a sub-setting.
            If Not chkDefineItem(.SavePowerKey, objDefObject.SavePowerKey) Then
                '設定内容不正
                '   →エラーを設定する
                setErrorItem(Constant.Fixed.POWER.SavePowerKey)
            End If

            With .DeepSleep
                ' ExtendedEnable is judged by the definition's DeepSleep entry itself rather than
                ' by a member of it, and a failure is recorded under the DeepSleep key.
                If Not chkDefineItem(.ExtendedEnable, objDefObject.DeepSleep) Then
                    '設定内容不正
                    '   →エラーを設定する
                    setErrorItem(Constant.Fixed.POWER.DeepSleep)
                End If
            End With

            If Not chkDefineItem(.FaxPowerSave, objDefObject.FaxPowerSave) Then
                '設定内容不正
                '   →エラーを設定する
                setErrorItem(Constant.Fixed.POWER.FaxPowerSave)
            End If

            ' Auto power off checks its enable flag and then the hour and minute of its time, each
            ' against its own definition entry and each under its own error key.
            With .AutoPowerOff
                If Not chkDefineItem(.Enable, objDefObject.AutoPowerOff.Enable) Then
                    '設定内容不正
                    '   →エラーを設定する
                    setErrorItem(Constant.Fixed.POWER.AutoPowerOff_Enable)
                End If

                With .Time
                    If Not chkDefineItem(.Hour, objDefObject.AutoPowerOff.Time.Hour) Then
                        '設定内容不正
                        '   →エラーを設定する
                        setErrorItem(Constant.Fixed.POWER.AutoPowerOff_Time_Hour)
                    End If

                    If Not chkDefineItem(.Minute, objDefObject.AutoPowerOff.Time.Minute) Then
                        '設定内容不正
                        '   →エラーを設定する
                        setErrorItem(Constant.Fixed.POWER.AutoPowerOff_Time_Minute)
                    End If

                End With
            End With

            ' Fax scan power save is the last field checked before the error count decides the
            ' result.
            If Not chkDefineItem(.FaxScanPowerSave, objDefObject.FaxScanPowerSave) Then
                '設定内容不正
                '   →エラーを設定する
                setErrorItem(Constant.Fixed.POWER.FaxScanPowerSave)
            End If

        End With

        'エラーリストが０件より大きければ
        If 0 < Validater.ErrorLists.Count() Then
            'Falseを返す
            Return False
        End If

        'Trueを返す
        Return True

    End Function

End Class
End Namespace
