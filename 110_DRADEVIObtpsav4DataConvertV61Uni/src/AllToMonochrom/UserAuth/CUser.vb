'------------------------------------------------------------------------------------------------------
'   Userのデータを変換する。
'------------------------------------------------------------------------------------------------------
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace AllToMonochrom.UserAuth
''' <summary>
''' Applies the monochrome function-limit mapping to user entries in place, in the same way CTrack
''' does for tracks.
''' </summary>
Public Class CUser
#Region "Method"

    ''' <summary>
    ''' Passes the same app option flag to UpdateUser for every user. An empty collection leaves
    ''' nothing to do.
    ''' </summary>
    Public Shared Sub UpdateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)
        For Each destination As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo In sourceList
            UpdateUser(destination, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        Next
    End Sub

    ''' <summary>
    ''' Each copy, print and print-send "2" limit in AuthUserSetting is replaced by its mapped
    ''' value. For example, with bBlackToAll False, "BlackOnly" becomes "Off", "All" stays "All" and
    ''' Nothing becomes "".
    ''' </summary>
    Public Shared Sub UpdateUser(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo, ByVal bBlackToAll As Boolean)
        target.AuthUserSetting.FunctionLimit.EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)
        target.AuthUserSetting.FunctionLimit.EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)
        target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.AllToMonochrom.Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
    End Sub

#End Region

End Class
End Namespace
