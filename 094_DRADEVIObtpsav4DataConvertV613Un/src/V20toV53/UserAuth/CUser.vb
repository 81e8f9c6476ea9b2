' Converts v2 user-info collections, single users, auth-user settings, and type and size counters
' to the V53 model by passing them through V20toV23, V23toV30 and V30toV53 in turn. The
' application options object is forwarded only to the final V30toV53 step, and only for
' collections, users and auth-user settings. After the chain, ConvertItem and
' ConvertAuthUserSetting overwrite six function-limit flags in the V53 result with the v2
' IsEnableOther value. Those flags therefore follow that single v2 flag, whatever the earlier
' steps assigned them.
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV53.UserAuth
    Public Class CUser

#Region "Create Collection"

        ''' <summary>
        ''' The V23 and V30 collections are built without options; oAppOption enters only at the
        ''' last stage.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function


        ''' <summary>
        ''' Builds the intermediate V30 collection with CreateCollection, then hands it to the last
        ''' stage's MoveCollection along with destList, intStartIndex and oAppOption. The Integer
        ''' that call returns goes back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection( _
                                ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection( _
                            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
                                    destList, intStartIndex, oAppOption)
        End Function

#End Region

#Region "Convert Item"

        ''' <summary>
        ''' dest is ByVal, so the caller must take the converted user from the return value. The
        ''' typed Nothing casts fix the destination types for the two inner calls.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            Dim retItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            retItem = Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem( _
                                                                                source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo)), CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo)), dest, oAppOption)
            ' Each of the six later flags is set from the one v2 IsEnableOther flag, overriding
            ' whatever the chain produced. If IsEnableOther is True, all six come out True; if it
            ' is False, all six are False. These lines need retItem, its AuthUserSetting and its
            ' FunctionLimit to be non-Nothing, and source.AuthUserSetting as well, or a
            ' NullReferenceException is raised.
            retItem.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther         'v4.2
            retItem.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retItem.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retItem.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retItem.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retItem.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Return retItem
        End Function


        ''' <summary>
        ''' Runs the same chain for the settings object alone, followed by the same six-flag copy. A
        ''' user converted by ConvertItem and a setting converted here therefore end with the same
        ''' flag values for the same v2 input.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                              ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            Dim oTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim retItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            retItem = Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                                                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                                                                                    source, Nothing), oTemp), dest, oAppOption)

            ' Here the flags sit directly under retItem.FunctionLimit, because the result is the
            ' settings object itself rather than a user. source.FunctionLimit must be non-Nothing.
            retItem.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            retItem.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            retItem.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            retItem.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            retItem.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            retItem.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return retItem
        End Function


        ''' <summary>
        ''' Counters carry no options and get no post-processing; the last stage's result is
        ''' returned as is.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            Dim oTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter( _
                                                                                        source, Nothing), oTemp), dest)

        End Function

        ''' <summary>
        ''' Size counters follow the same pass-through chain as type counters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            Dim oTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter( _
                                                                                        source, Nothing), oTemp), dest)

        End Function

#End Region

    End Class
End Namespace
