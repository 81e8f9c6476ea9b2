' Applies the monochrome function-limit mapping to every user in a V54 user collection, editing
' each item in place. UpdateCollection passes the bulk-conversion option to UpdateUser, which
' rewrites the copy, print and print-send limits through CCommon.ConvertFunctionLimitForMonochrom.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Namespace AllToMonochrom.UserAuth
	''' <summary>
	''' DATAOBJECT V54. => DATAOBJECT V54. クラス：ユーザー情報
	''' </summary>
	Public Class CUser

		''' <summary>
		''' ユーザー認証の内容を変更する
		''' </summary>
		Public Shared Sub UpdateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)
			' The items are changed in place, so the collection itself is never replaced, and an
			' empty collection is left unchanged.
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo In sourceList
				UpdateUser(item, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
			Next
		End Sub

		''' <summary>
		''' ユーザー認証の内容を変更する
		''' </summary>
		Public Shared Sub UpdateUser(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo, ByVal bBlackToAll As Boolean)
			' FunctionLimit
			target.AuthUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)
			target.AuthUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)
			target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
		End Sub

	End Class
End Namespace
