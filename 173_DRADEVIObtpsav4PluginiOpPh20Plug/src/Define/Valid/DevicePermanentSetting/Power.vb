' Checks the power-saving permanent settings against their definition: the low-power value, the
' sleep mode enable flag and value, and the save-power key. Valids clears the shared error list
' and records a fixed POWER identifier for each item chkDefineItem rejects. It returns True only
' when none were recorded.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DevicePermanentSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter
Imports parameterFix = DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Constant

Namespace Define.Valid.DevicePermanentSetting
''' <summary>
''' Two types named CPower are in scope through the imports, so the signature spells out full
''' namespaces. The first parameter is the data object under test and the second is its definition.
''' </summary>
Public Class Power
    Inherits CommonCheck

#Region "VALID"

    '共通(Each)定義体チェック
    Public Shared Function Valids(ByVal objCheckObject As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CPower, ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.DevicePermanentSetting.CPower) As Boolean

        'エラーリストのクリア
        ErrorLists.Clear()

        'デバイス省電力機能
        With objCheckObject

            ' 10-1_IORF20_POWER_LowPower
            With .LowPower

                If chkDefineItem(.Value, objDefObject.LowPower.Value) = False Then
                    Call setErrorItem(Constant.Fixed.POWER.LowPower_Value)
                End If

            End With

            ' 10-2_IORF20_POWER_SleepMode
            With .SleepMode

                ' 20-1_IORF20_POWER_SleepMode_SleepMode
                If chkDefineItem(.Enable, objDefObject.SleepMode.Enable) = False Then
                    ' Enable and Value of sleep mode are checked independently, so a sleep mode
                    ' with both wrong records two errors.
                    Call setErrorItem(Constant.Fixed.POWER.SleepMode_Enable)
                End If

                ' 20-2_IORF20_POWER_SleepMode_SleepMode
                If chkDefineItem(.Value, objDefObject.SleepMode.Value) = False Then
                    Call setErrorItem(Constant.Fixed.POWER.SleepMode_Value)
                End If

            End With

            ' 10-3_IORF20_POWER_SavePowerKey
            If chkDefineItem(.SavePowerKey, objDefObject.SavePowerKey) = False Then
                Call setErrorItem(Constant.Fixed.POWER.SavePowerKey)
            End If

        End With

        'エラーリストが存在の場合、関数FALSEを戻す
        If ErrorLists.Count > 0 Then Return False
        Return True

    End Function
#End Region

End Class
End Namespace
