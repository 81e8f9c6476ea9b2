' Applies the monochrome function-limit conversion to user entries. UpdateCollection reads the
' black-to-all option once and passes it to UpdateUser for every item, which rewrites that user's
' copy and print limits in place.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.AllTov5211Monochrom.Common

Namespace AllTov5211Monochrom.UserAuth
Public Class CUser
    Public Overloads Shared Sub UpdateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption)
        Dim _Value As CUserInfo
        For Each _Value In sourceList
            UpdateUser(_Value, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
        Next
    End Sub

    ''' <summary>
    ''' A Nothing limit comes back as "" and an unrecognised string comes back as "Off", so after
    ''' this call both fields always hold "All", "Off" or "".
    ''' </summary>
    Public Overloads Shared Sub UpdateUser(ByVal target As CUserInfo, ByVal bBlackToAll As Boolean)
        target.AuthUserSetting.FunctionLimit.EnableCopy2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)
        target.AuthUserSetting.FunctionLimit.EnablePrint2 = CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)
    End Sub

End Class
End Namespace
