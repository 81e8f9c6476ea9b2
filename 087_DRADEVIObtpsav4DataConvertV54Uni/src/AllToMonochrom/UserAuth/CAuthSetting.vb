' Rewrites a V54 authentication setting in place for monochrome conversion. Server-side and
' common-mode limits that read "BlackOnly" keep their string, but their matching Is flag is set to
' True. The public user's three limit strings are replaced through
' CCommon.ConvertFunctionLimitForMonochrom, driven by the option passed in.
Namespace AllToMonochrom.UserAuth
	''' <summary>
	''' DATAOBJECT V54. => DATAOBJECT V54. クラス：認証関連
	''' </summary>
	Public Class CAuthSetting

		''' <summary>
		''' AuthSetting.ServerSettingの内容を変更する
		''' </summary>
		Public Shared Sub UpdateItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)
			' Only the Boolean companion is changed here, and the "BlackOnly" string stays as it
			' is. Any other value leaves the flag untouched.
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

			' FunctionLimit
			source.PublicUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
			source.PublicUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
			source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)

		End Sub

	End Class
End Namespace
