' Adjusts a V55 authentication setting so its function limits suit a monochrome device.
' Server-setting and common-mode values equal to "BlackOnly" only switch on their matching Is
' flag, and their strings stay unchanged. The three public-user limits are rewritten through
' Common.CCommon.ConvertFunctionLimitForMonochrom, using the application option as the
' black-to-all switch. That helper keeps "All" and "Off" and turns Nothing into "". "BlackOnly"
' becomes "All" when the option is true and "Off" when it is false, and any other text becomes
' "Off".
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace AllToMonochrom.UserAuth
    Public Class CAuthSetting

#Region "Update value"

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        '''     This function updates some item value correctly.
        ''' </summary>
        ''' <param name="source">[inout]The list of items to update.</param>
        ''' <param name="oAppOption">[in]The application option.</param>
        ''' ----------------------------------------------------------------------------
        Public Overloads Shared Sub UpdateItem(ByVal source As DataObjectV55.Device.UserAuth.CAuthSetting, _
                                               ByVal oAppOption As InterfaceDefine.AppOption.CAppOption)
            'Update ServerSetting
            'EnableCopy 
            If source.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "BlackOnly" Then
                ' EnableCopy keeps its "BlackOnly" text; for any other value this flag is left as
                ' it was, not cleared.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True

            End If

            'EnablePrint 
            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrint = "BlackOnly" Then
                ' Same rule for print: the flag is only set, never reset.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
            End If


            'EnablePrintSend 
            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend = "BlackOnly" Then
                ' Same rule for print-send.
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
            End If


            'Update initial value
            If source.CommonMode.NoAuthPrintOn = "BlackOnly" Then
                ' Same rule for printing without authentication in the common mode.
                source.CommonMode.IsNoAuthPrintOn = True
            End If

            'Update Public Setting
            'EnableCopy
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom( _
                source.PublicUserSetting.FunctionLimit.EnableCopy2, _
                oAppOption.BulkFunctionConvertBluckOnlyIsTrue)

            'EnablePrint
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom( _
                source.PublicUserSetting.FunctionLimit.EnablePrint2, _
                oAppOption.BulkFunctionConvertBluckOnlyIsTrue)

            'EnablePrintSend
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom( _
                source.PublicUserSetting.FunctionLimit.EnablePrintSend2, _
                oAppOption.BulkFunctionConvertBluckOnlyIsTrue)

        End Sub

#End Region

    End Class
End Namespace
