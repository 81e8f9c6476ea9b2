' Rewrites user-authentication data in place so its function limits suit a monochrome device.
' CAuthSetting fixes the server, common-mode and public-user limits of one settings object. CTrack
' and CUser walk their collections and convert each entry's EnableCopy2, EnablePrint2 and
' EnablePrintSend2 values. Every "2" field goes through
' Common.CCommon.ConvertFunctionLimitForMonochrom, with the application option
' BulkFunctionConvertBluckOnlyIsTrue deciding whether "BlackOnly" turns into "All" or "Off".
' Nothing is returned; callers see the changes through the objects they passed in.
Namespace AllToMonochrom.UserAuth
#Region "認証設定"
    Public Class CAuthSetting
        ''' <summary>
        ''' The server-setting and common-mode values are not rewritten. A "BlackOnly" string only
        ''' forces the matching Is* boolean to True. Any other value leaves that boolean as it was,
        ''' and the string itself stays "BlackOnly".
        ''' </summary>
        Public Shared Sub UpdateItem(ByVal source As DataObjectV66.Device.UserAuth.CAuthSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption)

            If source.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "BlackOnly" Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrint = "BlackOnly" Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
            End If
            If source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend = "BlackOnly" Then
                source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
            End If

            ' Same rule as the server limits: only "BlackOnly" switches the boolean on, and
            ' nothing here ever sets it False.
            If source.CommonMode.NoAuthPrintOn = "BlackOnly" Then
                source.CommonMode.IsNoAuthPrintOn = True
            End If

            ' The public-user values are replaced by the converter's result. For example,
            ' "BlackOnly" with the option False becomes "Off", and a Nothing value becomes "".
            source.PublicUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnableCopy2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            source.PublicUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrint2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            source.PublicUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(source.PublicUserSetting.FunctionLimit.EnablePrintSend2, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        End Sub
    End Class
#End Region
#Region "トラック設定"
    Public Class CTrack
        ''' <summary>
        ''' Every track in the list is converted in place with the same option value. An empty
        ''' collection changes nothing.
        ''' </summary>
        Public Shared Sub UpdateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption)
            For Each oTrackInfo As DataObjectV66.Device.UserAuth.CTrackInfo In sourceList
                UpdateTrack(oTrackInfo, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next
        End Sub
        ''' <summary>
        ''' Takes the flag directly rather than the option object, so a single track can be
        ''' converted with any flag.
        ''' </summary>
        Public Shared Sub UpdateTrack(ByVal target As DataObjectV66.Device.UserAuth.CTrackInfo, ByVal bBlackToAll As Boolean)
            ' 機能制限
            target.TrackSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)
            target.TrackSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
        End Sub
    End Class
#End Region
#Region "ユーザー設定"
    Public Class CUser
        ''' <summary>
        ''' Applies UpdateUser to each user in the collection, reading the bulk option once per
        ''' user. An empty collection changes nothing.
        ''' </summary>
        Public Shared Sub UpdateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption)
            For Each oUserInfo As DataObjectV66.Device.UserAuth.CUserInfo In sourceList
                UpdateUser(oUserInfo, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next
        End Sub
        ''' <summary>
        ''' Converts the authenticated-user limits with the same mapping used for tracks and public
        ''' users. "All" and "Off" are kept, and unknown values become "Off".
        ''' </summary>
        Public Shared Sub UpdateUser(ByVal target As DataObjectV66.Device.UserAuth.CUserInfo, ByVal bBlackToAll As Boolean)
            ' 機能制限
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
        End Sub

    End Class
#End Region
End Namespace
