' Compares a device's power permanent settings with the expected definition and returns whether
' all checked items match. Valids empties the shared Validater.ErrorLists and then compares four
' items through CommonCheck.chkDefineItem: the low power value, the sleep mode enable flag and
' value, and the save power key. It passes each mismatch to CommonCheck.setErrorItem with a
' Constant.Fixed.POWER key, and returns True only if ErrorLists is empty afterwards.
Imports System
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Validater
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Constant

Namespace Define.Valid.DevicePermanentSetting
Public Class Power
    Inherits CommonCheck

    ''' <summary>
    ''' メソッド名: Valids
    ''' 機能概要:
    ''' 初期設定クラスにて取得した値と定義クラスに設定した値とを比較し
    ''' すべて一致していればTrueを返す
    ''' 一つでも違えばエラー情報を設定しFalseを返す
    ''' </summary>
    ''' <param name="objCheckObject">データオブジェクト</param><param name="objDefObject">定義クラス</param><returns>比較結果</returns>
    Public Overloads Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CPower _
                                            , ByVal objDefObject As Define.Objects.DevicePermanentSetting.CPower) As Boolean
        'エラー情報クリア
        Validater.ErrorLists.Clear()

        With objCheckObject
            '低消費電力設定
            With .LowPower
                If Not CommonCheck.chkDefineItem(.Value _
                                                 , objDefObject.LowPower.Value) _
                Then
                    CommonCheck.setErrorItem(Constant.Fixed.POWER.LowPower_Value)
                End If
            End With

            'スリープモード
            With .SleepMode
                ' Enable and Value are checked independently, so a device that matches one but not
                ' the other records just that key.
                If Not CommonCheck.chkDefineItem(.Enable _
                                                 , objDefObject.SleepMode.Enable) _
                Then
                    CommonCheck.setErrorItem(Constant.Fixed.POWER.SleepMode_Enable)
                End If

                If Not CommonCheck.chkDefineItem(.Value _
                                                 , objDefObject.SleepMode.Value) _
                Then
                    CommonCheck.setErrorItem(Constant.Fixed.POWER.SleepMode_Value)
                End If
            End With

            '省電力キー
            If Not CommonCheck.chkDefineItem(.SavePowerKey _
                                             , objDefObject.SavePowerKey) _
            Then
                ' SavePowerKey is read directly from the power object rather than from a nested
                ' group.
                CommonCheck.setErrorItem(Constant.Fixed.POWER.SavePowerKey)
            End If
        End With

        ' An entry from any of the four checks makes the result False.
        If Validater.ErrorLists.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
End Namespace
