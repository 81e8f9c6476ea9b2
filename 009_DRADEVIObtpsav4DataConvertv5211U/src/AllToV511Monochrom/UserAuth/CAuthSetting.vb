' Prepares a user-auth setting object for a monochrome device by editing it in place. A
' "BlackOnly" no-auth print mode also sets the IsNoAuthPrintOn flag. The public user's copy and
' print limits then go through the shared monochrome limit conversion, and the app option decides
' whether "BlackOnly" turns into "All".
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace AllToV511Monochrom.UserAuth
Public Class CAuthSetting
    Public Shared Sub UpdateItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, ByVal oAppOption As CAppOption)
        ' This only ever sets the flag to True, so any other mode leaves the flag's current value
        ' as it is.
        If source.CommonMode.NoAuthPrintOn = "BlackOnly" Then
            source.CommonMode.IsNoAuthPrintOn = True
        End If
        source.PublicUserSetting.FunctionLimit.EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.AllTov5211Monochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        source.PublicUserSetting.FunctionLimit.EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.AllTov5211Monochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
    End Sub

End Class
End Namespace
