' Applies the monochrome function-limit mapping to every account-track entry and every user entry
' of V521 collections, in place. Each UpdateCollection reads the bulk option for each item and
' passes it as a Boolean to UpdateTrack or UpdateUser. Those rewrite the copy, print and
' print-send "2" limits through CCommon.ConvertFunctionLimitForMonochrom, and can also be called
' for a single entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace AllToV521Monochrom.UserAuth
    Public Class CTrack
        Public Shared Sub UpdateCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
                                           ByVal oAppOption As CAppOption)
            ' Entries are changed where they sit; an empty collection does nothing.
            For Each oTrackInfo As CTrackInfo In sourceList
                UpdateTrack(oTrackInfo, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next
        End Sub

        Public Shared Sub UpdateTrack(ByVal target As CTrackInfo, ByVal bBlackToAll As Boolean)
            ' Common here resolves to AllToV521Monochrom.Common, because this class lives under
            ' AllToV521Monochrom.
            target.TrackSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnableCopy2, bBlackToAll)
            target.TrackSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrint2, bBlackToAll)
            target.TrackSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.TrackSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
        End Sub

    End Class

    Public Class CUser
        Public Shared Sub UpdateCollection(ByVal sourceList As DataObjectV521.Device.UserAuth.CUserInfoCollection, _
                                           ByVal oAppOption As CAppOption)
            For Each oUserInfo As CUserInfo In sourceList
                ' Same pattern as the track loop, applied to each user's own function limits.
                UpdateUser(oUserInfo, oAppOption.BulkFunctionConvertBluckOnlyIsTrue)
            Next

        End Sub

        Public Shared Sub UpdateUser(ByVal target As CUserInfo, ByVal bBlackToAll As Boolean)
            target.AuthUserSetting.FunctionLimit.EnableCopy2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnableCopy2, bBlackToAll)
            target.AuthUserSetting.FunctionLimit.EnablePrint2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrint2, bBlackToAll)
            target.AuthUserSetting.FunctionLimit.EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitForMonochrom(target.AuthUserSetting.FunctionLimit.EnablePrintSend2, bBlackToAll)
        End Sub

    End Class

End Namespace
