' Adjusts one v6.7 authentication setting for a monochrome device. Server-side limits and the
' no-auth print mode that read "BlackOnly" get their boolean counterpart forced to True. The
' public user's three "2" limits are then rewritten through ConvertFunctionLimitForMonochrom,
' using the application option flag.
Namespace AllToMonochrom.UserAuth
    Public Class CAuthSetting
        Public Shared Sub UpdateItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)

            ' VB string = treats Nothing as "", so a missing value simply fails the test. A
            ' non-matching value leaves the Is flag as it was, and the string itself is always
            ' kept.
            If (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "BlackOnly") Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
            End If
            If (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint = "BlackOnly") Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
            End If
            If (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend = "BlackOnly") Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
            End If
            If (source.CommonMode.NoAuthPrintOn = "BlackOnly") Then
                source.CommonMode.IsNoAuthPrintOn = True
            End If
            ' With BulkFunctionConvertBluckOnlyIsTrue False, a "BlackOnly" value here becomes
            ' "Off"; with True it becomes "All".
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)

        End Sub

    End Class
End Namespace
