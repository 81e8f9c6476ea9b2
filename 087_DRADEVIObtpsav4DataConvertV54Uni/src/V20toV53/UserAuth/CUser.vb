' Converts v2 user data to the V53 model by chaining the V20toV23, V23toV30 and V30toV53
' converters. This covers users, user collections, per-user auth settings and user counters. The
' application options go only to the final stage, and only where it takes them. The single-user
' and auth-setting paths add one step after the chain: the v2 catch-all IsEnableOther function
' limit is copied onto six V53 function-limit flags, so each of them matches it. Collection
' creation and moving go through the stage converters alone and do not call this class's
' ConvertItem, so that copy step is not part of them.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Namespace V20toV53.UserAuth
    Public Class CUser
        ''' <summary>
        ''' oAppOption reaches only the V30toV53 CreateCollection; the two earlier stages take just
        ''' the list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection( _
                                       sourceList _
                                      ) _
                                     ), _
                                     oAppOption _
                   )
        End Function

        ''' <summary>
        ''' Two CreateCollection calls first build an intermediate V30 collection. That collection
        ''' is handed, with destList, intStartIndex and oAppOption, to the final stage's
        ''' MoveCollection. The Int32 it returns is passed straight back.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As System.Int32, _
                                              ByVal oAppOption As CAppOption) As Int32
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection( _
                                       sourceList _
                                      ) _
                                     ), _
                                      destList, _
                                      intStartIndex, _
                                      oAppOption _
                   )
        End Function

        ''' <summary>
        ''' dest is ByVal, so the caller's variable is never replaced; use the returned object,
        ''' which is the one the six flags below are set on.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfo
            Dim tmp_cuser As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

            tmp_cuser = v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem( _
                                       source, Nothing _
                                      ), Nothing _
                                     ), _
                                    dest, _
                                    oAppOption _
                   )

            ' These assignments overwrite whatever the chain produced, so all six flags end up
            ' equal to the source's IsEnableOther. For example, with IsEnableOther False, address
            ' manual input, scan to USB, mobile print, web browser, USB read and auth device all
            ' become False. Both source.AuthUserSetting.FunctionLimit and the returned object's
            ' AuthUserSetting.FunctionLimit must be non-Nothing, or a NullReferenceException is
            ' thrown.
            tmp_cuser.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            tmp_cuser.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            tmp_cuser.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            tmp_cuser.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            tmp_cuser.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            tmp_cuser.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Return tmp_cuser
        End Function

        ''' <summary>
        ''' This is the same chain and the same six-flag copy as ConvertItem, but for an auth
        ''' setting on its own. Here source is the setting itself, so FunctionLimit is read from it
        ''' directly.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            Dim tmp_authusersetting As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            tmp_authusersetting = v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                                      source, Nothing _
                                     ), Nothing _
                                    ), _
                                   dest, _
                                    oAppOption _
                   )
            ' Keep this set of six flags in step with the one in ConvertItem. The two methods are
            ' separate paths and neither calls the other.
            tmp_authusersetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            tmp_authusersetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            tmp_authusersetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            tmp_authusersetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            tmp_authusersetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            tmp_authusersetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return tmp_authusersetting

        End Function

        ''' <summary>
        ''' Counter conversions carry no options and have no step after the chain; they use CUser's
        ''' stage converters.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter( _
                                       source, Nothing _
                                      ), Nothing _
                                    ), _
                                    dest _
                   )
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter( _
                                       source, Nothing _
                                      ), Nothing _
                                    ), _
                                    dest _
                    )
        End Function
    End Class
End Namespace
