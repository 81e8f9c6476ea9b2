' Updates one authentication setting object in place for monochrome use. In the auth and common
' modes, a "BlackOnly" string switches on the matching boolean flag and leaves the string itself
' as it is. The public user's copy, print and print-send limits are rewritten through
' CCommon.ConvertFunctionLimitForMonochrom, and the app option chooses whether "BlackOnly" becomes
' "All" or "Off".
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace AllToMonochrom.UserAuth
    Public Class CAuthSetting

        Public Shared Sub UpdateItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CAuthSetting, ByVal oAppOption As AppOption.CAppOption)
            ' Auth Mode
            If source.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "BlackOnly" Then
                ' Only "BlackOnly" sets the flag; any other value leaves IsEnableCopy as it was
                ' and never resets it to False.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrint = "BlackOnly" Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend = "BlackOnly" Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
            End If

            ' Common Mode
            If source.CommonMode.NoAuthPrintOn = "BlackOnly" Then
                source.CommonMode.IsNoAuthPrintOn = True
            End If

            ' Each result is assigned back, so a Nothing field becomes "".
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)

        End Sub

    End Class
End Namespace
