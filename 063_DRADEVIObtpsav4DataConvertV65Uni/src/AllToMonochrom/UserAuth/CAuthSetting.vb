' Prepares one user-auth setting for monochrome by changing it in place. Server function-limit
' fields and the no-auth print mode that read "BlackOnly" get their matching boolean flag set to
' True. The three public-user function-limit strings are then rewritten by
' CCommon.ConvertFunctionLimitForMonochrom using the app option's black-to-all flag.
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.AllToMonochrom.Common

Namespace AllToMonochrom.UserAuth
Public Class CAuthSetting

    Public Shared Sub UpdateItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)

        ' The "BlackOnly" strings themselves are left as they are. Only the Is flags change, and
        ' they are set to True but never cleared.
        If source.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "BlackOnly" Then source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
        If source.AuthMode.ServerSetting.FunctionLimit.EnablePrint = "BlackOnly" Then source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
        If source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend = "BlackOnly" Then source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True

        If source.CommonMode.NoAuthPrintOn = "BlackOnly" Then source.CommonMode.IsNoAuthPrintOn = True

        ' Each field ends as "All", "Off", or "" if it was Nothing.
        source.PublicUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        source.PublicUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)

    End Sub
End Class
End Namespace
