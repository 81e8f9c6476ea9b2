'------------------------------------------------------------------------------------------------------
'   'CAuthSetting'のデータを変換する。
'------------------------------------------------------------------------------------------------------
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace AllToMonochrom.UserAuth
''' <summary>
''' Adjusts one authentication setting object in place for a monochrome target and returns nothing.
''' </summary>
Public Class CAuthSetting
#Region "Method"

    ' UIを元に更新

    Public Shared Sub UpdateItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CAuthSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)
        ' Reused for each of the three server-side function limits read below.
        Dim sTarget As String = ""

        ' --- 追加処理 ---
        sTarget = source.AuthMode.ServerSetting.FunctionLimit.EnableCopy
        ' Only the exact string "BlackOnly" sets the flag. The string itself is left unchanged,
        ' and the flag is never cleared here, so any other value keeps the flag's earlier state.
        If sTarget = "BlackOnly" Then
            source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
        End If

        sTarget = source.AuthMode.ServerSetting.FunctionLimit.EnablePrint
        ' Same rule as for copy, applied to printing.
        If sTarget = "BlackOnly" Then
            source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
        End If

        sTarget = source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend
        ' Same rule, applied to print-send.
        If sTarget = "BlackOnly" Then
            source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
        End If

        ' --- 認証なしの「プリントを保留」---
        If source.CommonMode.NoAuthPrintOn = "BlackOnly" Then
            ' As with the server limits, this is set only on "BlackOnly" and never reset.
            source.CommonMode.IsNoAuthPrintOn = True
        End If

        ' --- パブリックユーザーの「使用可能な機能」を解析 ---
        source.PublicUserSetting.FunctionLimit.EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        ' Unlike the server limits, the public user limits are rewritten as strings. With
        ' BulkFunctionConvertBluckOnlyIsTrue False, "BlackOnly" becomes "Off", and with True it
        ' becomes "All".
        source.PublicUserSetting.FunctionLimit.EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
    End Sub

#End Region

End Class
End Namespace
