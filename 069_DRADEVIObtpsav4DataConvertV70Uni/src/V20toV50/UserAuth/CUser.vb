' Converts version-2 user-authentication user data into version-5.0 objects. It handles lists,
' single users, and their auth-user-setting and counter parameters, by nesting the V20→V23,
' V23→V30 and V30→V50 converters. The application option object reaches only the last stage. For
' single users and auth-user settings, six function-limit flags on the V50 result are then
' overwritten from the V20 source's IsEnableOther value. The class keeps no state, so its methods
' need no call order.
Namespace V20toV50.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection( _
                                    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
            ' oAppOption is given only to the V30→V50 CreateCollection; the two earlier stages
            ' convert the list without it.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection( _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList) _
                ),
                oAppOption _
                )
        End Function

        Public Shared Function MoveCollection(
                                                ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
                                                ) As Integer
            ' The earlier stages build a full V30 collection. The V30→V50 MoveCollection then
            ' places it into the ByRef destList from intStartIndex, using oAppOption, and its
            ' Integer result is returned as is.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection( _
        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList) _
                    ),
                    destList,
                    intStartIndex,
                    oAppOption _
                )

        End Function

        ''' <summary>
        ''' Returns the V50 user from the chain with its function-limit flags partly recomputed from
        ''' the V20 source. source is read again after the chain, so it must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertItem( _
                                        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                        ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
            Dim outUserInfo As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
            ' Inner stages receive Nothing as destination and build intermediate users; dest and
            ' oAppOption are passed only to the V30→V50 stage.
            outUserInfo = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), _
                    Nothing), _
            dest, _
            oAppOption _
            )
            ' These six flags are overwritten with the single IsEnableOther value read straight
            ' from the V20 source, discarding whatever the stages set. For example, IsEnableOther
            ' = False gives all six False. The assignments must stay after the chain call to take
            ' effect. source.AuthUserSetting.FunctionLimit and the result's
            ' AuthUserSetting.FunctionLimit must both be non-Nothing, or a NullReferenceException
            ' is raised.
            outUserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            outUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther

            outUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            outUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            outUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            outUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            Return outUserInfo


        End Function


        ''' <summary>
        ''' Applies the same chain-then-override steps as ConvertItem, but to a bare auth-user
        ''' setting instead of a whole user.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(
                                                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            Dim outAuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            ' The inner stages receive Nothing. The ByRef dest and oAppOption go only to the
            ' V30→V50 call, whose result is then adjusted below.
            outAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), _
                    Nothing), dest, oAppOption)
            ' As in ConvertItem, the six flags all take source.FunctionLimit.IsEnableOther,
            ' replacing the stage output. This must follow the chain, and both FunctionLimit
            ' objects must be non-Nothing.
            outAuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            outAuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther

            outAuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            outAuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            outAuthUserSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            outAuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            Return outAuthUserSetting

        End Function


        Public Shared Function ConvertTypeCounter(
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter,
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
                    ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            ' Three-stage chain with Nothing for the intermediate destinations; only the final
            ' stage gets dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), _
                    Nothing), _
                    dest)
        End Function

        Public Shared Function ConvertSizeCounter(
                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            ' Same chain for the size counter; the final V30→V50 stage alone receives the ByRef
            ' dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), _
                    Nothing), _
                dest)
        End Function
    End Class
End Namespace
