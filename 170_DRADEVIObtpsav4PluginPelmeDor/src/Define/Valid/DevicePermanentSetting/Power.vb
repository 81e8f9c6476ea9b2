' Validates the permanent power-saving settings against the definition of allowed values, one
' field at a time, with chkDefineItem. Each mismatch is reported through setErrorItem under a
' Constant.Fixed.POWER key. Every check runs whatever earlier checks returned, so all failing
' fields are reported in a single pass. Validater.ErrorLists is cleared first and counted last, so
' its contents belong only to the latest call.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.DevicePermanentSetting

Namespace Define.Valid.DevicePermanentSetting

    ''' <summary>
    ''' 省電力チェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Power

        Inherits Check.CommonCheck

        ''' <summary>
        ''' 省電力チェック
        ''' </summary>
        ''' <param name="objCheckObject">入力データ</param>
        ''' <param name="objDefObject">設定可能データ</param>
        ''' <returns>有効データ有無</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valids(ByVal objCheckObject As Permanent.CPower, _
                                                ByVal objDefObject As Objects.DevicePermanentSetting.CPower) As Boolean

            'エラー属性クリア
            Validater.ErrorLists.Clear()

            ' Both parameter types are named CPower and come from different imported namespaces,
            ' so each is written with its namespace prefix to keep the reference unambiguous.
            With objCheckObject

                With .LowPower
                    '低電力
                    If Not chkDefineItem(.Value, objDefObject.LowPower.Value) Then
                        setErrorItem(Constant.Fixed.POWER.LowPower_Value)
                    End If
                End With

                With .SleepMode
                    'スリープモード
                    If Not chkDefineItem(.Enable, objDefObject.SleepMode.Enable) Then
                        setErrorItem(Constant.Fixed.POWER.SleepMode_Enable)
                    End If
                    If Not chkDefineItem(.Value, objDefObject.SleepMode.Value) Then
                        setErrorItem(Constant.Fixed.POWER.SleepMode_Value)
                    End If
                End With

                'Save Power Keyの表示
                If Not chkDefineItem(.SavePowerKey, objDefObject.SavePowerKey) Then
                    setErrorItem(Constant.Fixed.POWER.SavePowerKey)
                End If

                ' For deep sleep, the input's ExtendedEnable is compared with the definition's
                ' DeepSleep entry itself rather than with a child of it, and a mismatch is filed
                ' under POWER.DeepSleep.
                With .DeepSleep
                    '自動省電力移行
                    If Not chkDefineItem(.ExtendedEnable, objDefObject.DeepSleep) Then
                        setErrorItem(Constant.Fixed.POWER.DeepSleep)
                    End If
                End With

                'FAX、スキャン原稿の受付拒否
                If Not chkDefineItem(.FaxPowerSave, objDefObject.FaxPowerSave) Then
                    setErrorItem(Constant.Fixed.POWER.FaxPowerSave)
                End If

                With .AutoPowerOff
                    '自動電源オフ
                    If Not chkDefineItem(.Enable, objDefObject.AutoPowerOff.Enable) Then
                        setErrorItem(Constant.Fixed.POWER.AutoPowerOff_Enable)
                    End If

                    ' Hour and minute are validated independently, so an auto power off time with
                    ' both parts outside the definition yields two error entries.
                    With .Time
                        If Not chkDefineItem(.Hour, objDefObject.AutoPowerOff.Time.Hour) Then
                            setErrorItem(Constant.Fixed.POWER.AutoPowerOff_Time_Hour)
                        End If
                        If Not chkDefineItem(.Minute, objDefObject.AutoPowerOff.Time.Minute) Then
                            setErrorItem(Constant.Fixed.POWER.AutoPowerOff_Time_Minute)
                        End If
                    End With
                End With

                If Not chkDefineItem(.FaxScanPowerSave, objDefObject.FaxScanPowerSave) Then
                    setErrorItem(Constant.Fixed.POWER.FaxScanPowerSave)
                End If

            End With

            ' False as soon as any check above left an entry in the error list; True when none
            ' did.
            With Validater
                If .ErrorLists.Count > 0 Then
                    Return False
                Else
                    Return True
                End If
            End With

        End Function

    End Class
End Namespace
