' Rewrites the expanded copy, print and print-send limits of every registered user for a
' monochrome device. UpdateCollection walks the collection, and UpdateUser converts one user
' through CCommon.ConvertFunctionLimitForMonochrom.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace AllToMonochrom.UserAuth

    Public Class CUser

        ''' <summary>
        ''' user情報内を一括更新
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption)

            For Each oUser As CUserInfo In sourceList
                ' The option flag is read again for each user and passed on, so all users share
                ' the same "BlackOnly" handling. An empty collection changes nothing.
                UpdateUser(oUser, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next

        End Sub
        ''' <summary>
        ''' User一括変換
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="bBlackToAll"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateUser(ByVal target As CUserInfo, ByVal bBlackToAll As Boolean)

            With target
                ' Each value is overwritten in place. For example, with bBlackToAll False an
                ' EnablePrint2 of "BlackOnly" becomes "Off", and Nothing becomes "".
                .AuthUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)
                .AuthUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)
                .AuthUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)

            End With

        End Sub

    End Class
End Namespace
