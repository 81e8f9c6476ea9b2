' Applies the monochrome function-limit conversion to every user entry of a V5.1 collection,
' rewriting each user's copy, print and print-send limits in place.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace AllToV51Monochrom.UserAuth
    Public Class CUser
        Public Shared Sub UpdateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption)
            Dim tmpobj As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo
            ' Users are visited in collection order and changed in place, with no result returned.
            For Each tmpobj In sourceList
                UpdateUser(tmpobj)
            Next
        End Sub

        Public Shared Sub UpdateUser(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo)
            ' Works on the user's own authentication limits; for example "Off" stays "Off" and
            ' "BlackOnly" becomes "All".
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2)
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2)
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2)
        End Sub
    End Class
End Namespace
