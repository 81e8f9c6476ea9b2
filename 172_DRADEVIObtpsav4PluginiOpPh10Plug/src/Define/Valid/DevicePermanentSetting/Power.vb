' Checks a power permanent setting against its definition object and returns True only when no
' field failed. Valids clears the shared Validater.ErrorLists, then checks four fields in order:
' the low power value, the sleep mode enable flag, the sleep mode value and the power save key.
' Each failure is recorded with its POWER key through setErrorItem. Every field is checked even
' after a failure, and the result comes from the list count, so errors left from an earlier Valids
' call are discarded at the start.
Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' 電源の範囲チェッククラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Power
        Inherits DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Valid.Check.CommonCheck

#Region " CheckValid "
        ''' <summary>
        ''' 電源の範囲チェック
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象の電源</param>
        ''' <param name="objDefObject">定数クラスの電源</param>
        ''' <returns>（True:チェック成功 / False:チェック失敗）</returns>
        ''' <remarks></remarks>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV40.Device.AdminSetting.Permanent.CPower _
                                      , ByVal objDefObject As DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.DevicePermanentSetting.CPower) As Boolean

            ' エラーリストの初期化
            Validater.ErrorLists.Clear()

            '■ POWER =========================================================================
            With objCheckObject

                '--------------------------------------------------
                ' 節電移行時間
                '--------------------------------------------------
                With .LowPower
                    ' 節電移行時間_値
                    If Not chkDefineItem(.Value, objDefObject.LowPower.Value) Then
                        ' Only the value of the low power block is compared, and a failure records
                        ' LowPower_Value while checking goes on.
                        setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.POWER.LowPower_Value)
                    End If
                End With

                '--------------------------------------------------
                ' スリープ関連
                '--------------------------------------------------
                With .SleepMode
                    ' スリープモード関連_有効/無効
                    If Not chkDefineItem(.Enable, objDefObject.SleepMode.Enable) Then
                        ' The sleep value is checked even when the enable check fails, so both
                        ' keys can be recorded for one block.
                        setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.POWER.SleepMode_Enable)
                    End If

                    ' スリープモード関連_値
                    If Not chkDefineItem(.Value, objDefObject.SleepMode.Value) Then
                        setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.POWER.SleepMode_Value)
                    End If
                End With

                ' 強制パワーセーブキー無効化
                If Not chkDefineItem(.SavePowerKey, objDefObject.SavePowerKey) Then
                    ' SavePowerKey sits directly on the checked object, outside the nested blocks,
                    ' and pairs with the definition's top-level SavePowerKey.
                    setErrorItem(DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant.Fixed.POWER.SavePowerKey)
                End If

            End With
            '==========================================================================================


            ' エラーの状況をチェック
            If Validater.ErrorLists.Count > 0 Then
                ' 何れかの項目にエラーがあった場合
                Return False
            End If

            ' 全てOKの場合
            Return True
        End Function
#End Region

    End Class
End Namespace
