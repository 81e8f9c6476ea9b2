' Converts user data from 5.2 to 3.0: user collections, single users, the auth user setting, and
' the type and size counters. Each method nests the v52toV50 call inside the V50toV30 call, and
' the 5.0 step always receives Nothing as its destination. The collection, item and setting
' methods hand the same application option object to each step. The counter methods take no option
' at all. CConvertDevice.DataDataToV30 calls CreateCollection with its own caller's option, and
' only when the source user collection is not Nothing.
Namespace v52toV30.UserAuth
    ''' <summary>
    ''' Goes from 5.2 to 3.0 through 5.0: v52toV50, then V50toV30. Both steps get oAppOption.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' oAppOption is passed on unchanged, including when it is Nothing; these wrappers do
            ' no checking of their own.
            Return V50toV30.UserAuth.CUser.CreateCollection(v52toV50.UserAuth.CUser.CreateCollection(sourceList, oAppOption), oAppOption)
        End Function

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo, ByVal dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' dest is ByVal, so if the 3.0 step replaces a Nothing dest, the caller sees the new
            ' object only through the return value.
            Return V50toV30.UserAuth.CUser.ConvertItem(v52toV50.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest, oAppOption)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef here, so an assignment the 3.0 step makes to it reaches the caller's
            ' variable as well as the return value.
            Return V50toV30.UserAuth.CUser.ConvertAuthUserSetting(v52toV50.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest, oAppOption)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Counter conversion needs no application option at either step.
            Return V50toV30.UserAuth.CUser.ConvertTypeCounter(v52toV50.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern for the size counter; it mirrors CTrack's counter methods but calls
            ' CUser's step converters.
            Return V50toV30.UserAuth.CUser.ConvertSizeCounter(v52toV50.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
