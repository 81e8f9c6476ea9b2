' Edits a V69 authentication setting in place for a monochrome device, using the caller's
' application option. The server-setting and common-mode Boolean flags are switched on where the
' matching string reads "BlackOnly". The three public-user limits are then rewritten through
' Common.CCommon.ConvertFunctionLimitForMonochrom, driven by
' oAppOption.BulkFunctionConvertBluckOnlyIsTrue.
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Namespace AllToMonochrom.UserAuth
    ''' <summary>
    ''' CAuthSettingクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' CAuthSettingクラスを更新する
        ''' </summary>
        ''' <param name="source">対象　CAuthSettingクラス</param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateItem(ByVal source As Device.UserAuth.CAuthSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)

            With source
                ' ゲスト機能制限がBlackOnlyの場合は許可にする
                If .AuthMode.ServerSetting.FunctionLimit.EnableCopy = "BlackOnly" Then
                    ' These flags are only ever set to True. When the string holds anything other
                    ' than "BlackOnly", the Boolean keeps whatever value it already had.
                    .AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                End If
                If .AuthMode.ServerSetting.FunctionLimit.EnablePrint = "BlackOnly" Then
                    .AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                End If
                If .AuthMode.ServerSetting.FunctionLimit.EnablePrintSend = "BlackOnly" Then
                    .AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                End If

                ' ゲスト機能制限(ゲストユーザーが印刷)がBlackOnlyの場合は許可にする
                If .CommonMode.NoAuthPrintOn = "BlackOnly" Then
                    ' The NoAuthPrintOn string itself is not changed here; only its Boolean
                    ' counterpart is raised.
                    .CommonMode.IsNoAuthPrintOn = True
                End If

                ' 公開ユーザー機能制限をAllからモノクロに変える
                .PublicUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                ' Example: with the option False, EnableCopy2 "BlackOnly" becomes "Off"; with it
                ' True, it becomes "All". "All" and "Off" stay as they are.
                .PublicUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                .PublicUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)

            End With

        End Sub
    End Class
End Namespace
