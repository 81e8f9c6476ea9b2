' Rewrites the function limits of every user entry in place for monochrome devices.
' UpdateCollection reads the option flag from CAppOption and hands it, with each CUserInfo, to
' UpdateUser.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth

Namespace AllToMonochrom.UserAuth
    Public Class CUser

        Public Shared Sub UpdateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)
            For Each objCUserInfo As CUserInfo In sourceList
                UpdateUser(objCUserInfo, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next
        End Sub

        ''' <summary>
        ''' モノクロ対応版に変換する
        ''' </summary>
        ''' <param name="target">[IN] 変換先の CUserInfo</param>
        ''' <param name="bBlackToAll">[IN] タンデム機の機能制限全てをカラーとして解釈するフラグ</param>
        Public Shared Sub UpdateUser(ByVal target As CUserInfo, ByVal bBlackToAll As Boolean)
            ' The copy, print and print-send limits each go through the shared converter. A
            ' Nothing value becomes "", and "BlackOnly" becomes "All" or "Off" depending on
            ' bBlackToAll.
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
        End Sub
    End Class
End Namespace
