' Applies the monochrome function-limit conversion to users: UpdateCollection walks a user
' collection and passes each entry to UpdateUser, which rewrites the copy, print and print-send
' limits of its AuthUserSetting in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace AllToMonochrom.UserAuth
    Public Class CUser
        Public Shared Sub UpdateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption)
            For Each source As CUserInfo In sourceList
                UpdateUser(source, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next
        End Sub
        ''' <summary>
        ''' Can also be called alone with an explicit flag: True turns "BlackOnly" into "All", and
        ''' False turns it into "Off".
        ''' </summary>
        Public Shared Sub UpdateUser(ByVal target As CUserInfo, ByVal bBlackToAll As Boolean)

            target.AuthUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
        End Sub
    End Class
End Namespace
