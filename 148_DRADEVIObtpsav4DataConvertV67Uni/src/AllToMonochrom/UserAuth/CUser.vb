' Applies the same monochrome limit rewrite to user records. UpdateCollection passes the
' application option flag into UpdateUser for each user. UpdateUser changes the three "2" limits
' under AuthUserSetting.
Namespace AllToMonochrom.UserAuth

    Public Class CUser
        Public Shared Sub UpdateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)

            ' Users are updated in place inside the existing collection, in enumeration order.
            For Each user As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo In sourceList
                UpdateUser(user, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next
        End Sub

        Public Shared Sub UpdateUser(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo, ByVal bBlackToAll As Boolean)

            ' A "BlackOnly" copy limit becomes "All" when bBlackToAll is True and "Off" when it is
            ' False. "All" and "Off" are kept as they are.
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)

        End Sub

    End Class
End Namespace
