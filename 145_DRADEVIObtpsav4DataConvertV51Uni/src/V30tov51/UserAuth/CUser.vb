' Produces 5.1 user records, user collections and the auth-user setting, type counter and size
' counter parameters from 3.0 data. Each member chains DataConvertV50's 3.0-to-5.0 converter into
' the V50tov51 converter. In the four members that take oAppOption, the same options object goes
' to both steps, so both conversions see identical settings. The counter members take no options.
' The caller's dest and start index reach only the 5.1 step, and the 5.0 step receives Nothing
' wherever it takes a destination.
Namespace V30tov51.UserAuth
    ''' <summary>
    ''' Goes from 3.0 to 5.1 through 5.0: DataConvertV50's V30toV50, then V50tov51. Both steps get oAppOption.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection
            ' oAppOption is passed to both the 5.0 CreateCollection and the 5.1 CreateCollection,
            ' and the intermediate 5.0 collection goes straight into the 5.1 call.
            Return V50tov51.UserAuth.CUser.CreateCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(sourceList, oAppOption), oAppOption)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The whole 3.0 list becomes a 5.0 collection under oAppOption first. The 5.1
            ' MoveCollection then receives destList, intStartIndex and the same oAppOption, and
            ' its Integer result is returned.
            Return V50tov51.UserAuth.CUser.MoveCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(sourceList, oAppOption), destList, intStartIndex, oAppOption)
        End Function

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo, ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo
            ' dest is ByVal, so the caller's variable is not rebound. The 5.0 step gets Nothing
            ' and oAppOption, and the 5.1 step gets the caller's dest and the same options.
            Return V50tov51.UserAuth.CUser.ConvertItem(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption), dest, oAppOption)
        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting
            ' The 5.0 setting is built with Nothing as its destination and oAppOption, then
            ' converted to 5.1 into the caller's ByRef dest using the same options.
            Return V50tov51.UserAuth.CUser.ConvertAuthUserSetting(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), dest, oAppOption)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
            ' Neither step takes application options for counters. The 5.0 counter is made with
            ' Nothing as its destination, then converted into the caller's dest.
            Return V50tov51.UserAuth.CUser.ConvertTypeCounter(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters use the same option-free two-step chain as type counters.
            Return V50tov51.UserAuth.CUser.ConvertSizeCounter(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
