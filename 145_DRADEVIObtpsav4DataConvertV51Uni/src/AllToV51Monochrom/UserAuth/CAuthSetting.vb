' Rewrites one V5.1 user-authentication settings object in place for a monochrome target.
' Black-only string settings raise their matching boolean flags, and then the public user's
' function limits are passed through the shared monochrome conversion.
Namespace AllToV51Monochrom.UserAuth
    Public Class CAuthSetting
        Public Shared Sub UpdateItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting)
            ' Each boolean is only ever set True here, when its string is "BlackOnly"; otherwise
            ' it keeps whatever value it already had, and the string itself is left unchanged.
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

            ' The "2" limits are read, converted and written back, so "BlackOnly" becomes "All"
            ' and a Nothing value becomes an empty string.
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2)
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2)
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2)
        End Sub
    End Class
End Namespace
