' Rewrites the copy, print and print-send limits of every user in a V69 user collection, in place,
' for a monochrome device. UpdateCollection takes the bulk option from the CAppOption and hands
' only its Boolean to UpdateUser for each entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV69

Namespace AllToMonochrom.UserAuth
    ''' <summary>
    ''' CUserInfoクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' CUserInfoコレクション更新
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateCollection(ByVal sourceList As Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)

            ' Items are modified through their references, so the caller's collection shows the
            ' changes and nothing is returned.
            For Each objItem As Device.UserAuth.CUserInfo In sourceList
                UpdateUser(objItem, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next

        End Sub
        ''' <summary>
        ''' CUserInfoクラスを更新する
        ''' </summary>
        ''' <param name="target">対象　CUserInfoクラス</param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateUser(ByVal target As Device.UserAuth.CUserInfo, ByVal bBlackToAll As Boolean)
            ' 機能制限をAllからモノクロに変える
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)
            ' Same mapping as the copy limit: "All" and "Off" are kept, "BlackOnly" becomes "All"
            ' or "Off" depending on bBlackToAll, and anything else becomes "Off".
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
        End Sub
    End Class
End Namespace
