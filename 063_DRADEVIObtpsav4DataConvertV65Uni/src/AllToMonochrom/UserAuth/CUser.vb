' Rewrites the copy, print and print-send function-limit strings of each user in a collection, in
' place, through the monochrome mapper.
Imports DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.AllToMonochrom.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth


Namespace AllToMonochrom.UserAuth
Public Class CUser

    ''' <summary>
    ''' An empty collection changes nothing. oAppOption supplies the black-to-all flag for every
    ''' user.
    ''' </summary>
    Public Shared Sub UpdateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption)

        Dim target As CUserInfo


        For Each target In sourceList
            UpdateUser(target, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        Next
    End Sub

    ''' <summary>
    ''' Callable alone with an explicit flag. Each field becomes "All", "Off" or "".
    ''' </summary>
    Public Shared Sub UpdateUser(ByVal target As CUserInfo, bBlackToAll As Boolean)

        target.AuthUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)
        target.AuthUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)
        target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)

    End Sub

End Class
End Namespace
