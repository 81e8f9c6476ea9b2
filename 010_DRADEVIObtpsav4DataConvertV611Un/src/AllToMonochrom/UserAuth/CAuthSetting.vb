' Converts one user-auth setting in place for monochrome devices. Server-side function limits that
' read "BlackOnly" get their matching boolean flag set to True. The three public-user limit
' strings are rewritten through the shared converter, with the application option deciding how
' "BlackOnly" is treated.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace AllToMonochrom.UserAuth
    Public Class CAuthSetting
        Public Shared Sub UpdateItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CAuthSetting, ByVal oAppOption As CAppOption)
            ' These checks only set flags to True. A value other than "BlackOnly" leaves the
            ' matching Is… flag as it already was. The string properties themselves are not
            ' rewritten here.
            If source.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "BlackOnly" Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrint = "BlackOnly" Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend = "BlackOnly" Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
            End If
            If source.CommonMode.NoAuthPrintOn = "BlackOnly" Then
                source.CommonMode.IsNoAuthPrintOn = True
            End If
            ' Each public-user string becomes "All", "Off" or "" (for Nothing). "BlackOnly"
            ' becomes "All" only when BulkFunctionConvertBluckOnlyIsTrue is True, and "Off"
            ' otherwise.
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        End Sub
    End Class
End Namespace
