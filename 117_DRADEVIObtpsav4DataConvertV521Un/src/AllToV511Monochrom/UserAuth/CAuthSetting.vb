' Prepares a V521 user-authentication setting in place for a monochrome model and returns nothing,
' so the caller sees the changes on the object it passed. On the default-account server setting,
' each text limit for copy, print or print-send that reads "BlackOnly" raises its matching Boolean
' flag. The no-auth print mode is handled the same way. The public user's three "2" limits are
' then rewritten through CCommon.ConvertFunctionLimitForMonochrom, using the app option's bulk
' flag.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace AllToV511Monochrom.UserAuth

    ''' -------------------------------------------------------------------------------------------------
    ''' <summary>
    '''     User/Account Track 認証設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    ''' -------------------------------------------------------------------------------------------------
    Public Class CAuthSetting
        ''' -------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     User/Account Track 認証設定クラスの設定
        ''' </summary>
        ''' <param name="source">認証設定</param>
        ''' <param name="oAppOption">アプリオプション</param>
        ''' <remarks></remarks>
        ''' -------------------------------------------------------------------------------------------------
        Public Shared Sub UpdateItem(ByVal source As DataObjectV521.Device.UserAuth.CAuthSetting, _
                                     ByVal oAppOption As CAppOption)
            'デフォルトアカウントにてBlackOnlyの設定
            If (source.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "BlackOnly") Then
                ' The match is exact and case-sensitive. Any other text, or Nothing, leaves
                ' IsEnableCopy unchanged rather than setting it to False.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
            End If
            If (source.AuthMode.ServerSetting.FunctionLimit.EnablePrint = "BlackOnly") Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
            End If
            If (source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend = "BlackOnly") Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
            End If

            '認証無し印刷での"Blackonly"の設定
            If (source.CommonMode.NoAuthPrintOn = "BlackOnly") Then
                ' As above, only the exact text "BlackOnly" changes the flag; no other value
                ' resets it.
                source.CommonMode.IsNoAuthPrintOn = True
            End If

            'PublicUserにおけるColor復帰データへの変換
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = AllToV521Monochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = AllToV521Monochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = AllToV521Monochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        End Sub

    End Class
End Namespace
