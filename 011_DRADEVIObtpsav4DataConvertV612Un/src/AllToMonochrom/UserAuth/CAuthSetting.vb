' Adjusts a v6.12 authentication setting for a monochrome device. Server-side copy, print and
' print-send limits, and the no-auth print option, that read "BlackOnly" get their boolean
' counterparts set to True. The public user's expanded "...2" limits are rewritten through
' CCommon.ConvertFunctionLimitForMonochrom, using the app option's
' BulkFunctionConvertBluckOnlyIsTrue flag.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace AllToMonochrom.UserAuth

    Public Class CAuthSetting
        ''' <summary>
        ''' CAuthSettingの項目を更新する  Allに変更された色利用制限を白黒複合機に変換する
        ''' </summary>
        ''' <param name="source">変換 Source</param>
        ''' <param name="oAppOption">AppOptionから生成したオブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting, ByVal oAppOption As CAppOption)

            With source
                ' Only the Is* boolean is raised here. The string itself keeps "BlackOnly", and
                ' any other value leaves the boolean as it was rather than setting it to False.
                If .AuthMode.ServerSetting.FunctionLimit.EnableCopy = "BlackOnly" Then
                    .AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                End If
                If .AuthMode.ServerSetting.FunctionLimit.EnablePrint = "BlackOnly" Then
                    .AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                End If
                If .AuthMode.ServerSetting.FunctionLimit.EnablePrintSend = "BlackOnly" Then
                    .AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                End If

                If .CommonMode.NoAuthPrintOn = "BlackOnly" Then
                    .CommonMode.IsNoAuthPrintOn = True
                End If

                '2以上の機能に展開された色利用制限をここでは扱わないのでPublicUserはカラーのみで良い
                .PublicUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                .PublicUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
                .PublicUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)


            End With

        End Sub

    End Class
End Namespace
