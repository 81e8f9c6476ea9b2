' Converts authenticated-user data from V20 to V55: user collections, single users, their
' authentication settings, and their type and size counters. Each method passes the V20 object
' through the V23 and V30 converters and then the V30-to-V55 converter, giving the app option only
' to that last step. The single-user and authentication-setting methods then overwrite six V55
' function-limit flags with the V20 IsEnableOther value. MoveCollection converts the whole list on
' each call and applies the start index only in the last step. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth


Namespace V20toV55.UserAuth
    ''' <summary>
    ''' Each Shared function calls the CUser converter of the same name at every version. The only
    ''' extra work is the function-limit override in ConvertItem and ConvertAuthUserSetting.
    ''' </summary>
    Public Class CUser

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     List generation process                                                                 *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  sourceList  - Original list                                                       *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     List generated                                                                          *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                                       As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection

            ' Holds the V30 user collection. oAppOption plays no part in producing it.
            Dim oListOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection


            ' The nested V20-to-V23 CreateCollection runs first, and its result is converted to
            ' V30 here.
            oListOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(
                           DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            ' oAppOption is applied only in this last step. Unlike ConvertItem, no function-limit
            ' override follows, so collection entries carry whatever the V55 CreateCollection
            ' sets.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.CreateCollection(oListOut, oAppOption)


        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     List generation process                                                                 *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  sourceList    - List before contents change                                       *
        '*     [OUT] destList      - List after contents change                                        *
        '*           Nothing       - when copy source do not exist                                     *
        '*     [IN]  intStartIndex - Get the index to start reading with source list                   *
        '*                                                                                             *
        '* Return value                                                                                *
        '*           0 or more     - Index to read next time                                           *
        '*           -1            - End of reading                                                    *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' Rebuilt from the full sourceList on every call, so chunked moves repeat the V23 and
            ' V30 conversion of the whole list each time.
            Dim oListOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' Both collection steps see the entire source. intStartIndex plays no part until the
            ' V55 step.
            oListOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(             _
                           DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            ' The start index counts positions in the V30 list built here. A caller passes 0
            ' first, then each returned index, until -1 comes back. destList and oAppOption are
            ' forwarded unchanged to the V55 MoveCollection.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.MoveCollection(oListOut, destList, intStartIndex, oAppOption)


        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo

            ' Receives the V30 user, the input to the V55 step.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' Nothing destination for the V20-to-V23 user conversion. The return value is kept.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = Nothing

            ' First hop, V20 to V23.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, backVersionObj)
            ' Destination for the second hop. It is not read afterwards.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing

            ' Second hop, giving the V30 user.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(backVersionObj, currentVersionObj2)
            ' The local's type comes from the V55 converter's return value. That value and its
            ' AuthUserSetting.FunctionLimit must not be Nothing, or the assignments below throw a
            ' NullReferenceException.
            Dim targetV55 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.ConvertItem(currentVersionObj3, dest, oAppOption)
            ' These six flags are set after the V55 conversion, so they replace whatever that step
            ' wrote. Each reads IsEnableOther from the original V20 source, not from the V23 or
            ' V30 intermediates. For example, a V20 user with IsEnableOther = False ends with all
            ' six flags False. source.AuthUserSetting and its FunctionLimit must also be non-null
            ' here.
            targetV55.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            targetV55.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            targetV55.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            targetV55.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            targetV55.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' The last of the six flags overridden from the same single V20 setting.
            targetV55.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Returns the V55 user with the overrides applied. Because dest is ByVal here, callers
            ' should take this return value rather than rely on their own variable.
            Return targetV55

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                      ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting

            ' Holds the V30 authentication setting between the second and third hops.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' Starts as Nothing and serves as the V20-to-V23 destination.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Declared without a value and assigned only from the V55 step, before the flag
            ' overrides.
            Dim targetV55 As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting
            ' First hop, V20 to V23.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, backVersionObj)
            ' Destination for the V23-to-V30 hop. It is not used afterwards.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' Second hop, producing the V30 setting.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(backVersionObj, currentVersionObj2)
            ' The caller's ByRef dest and oAppOption go to the V55 converter. The returned object
            ' is then modified in place below.
            targetV55 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.ConvertAuthUserSetting(currentVersionObj3, dest, oAppOption)
            ' Applies the same six-flag override as ConvertItem, here on the setting itself, so
            ' both entry points give the same flag values for the same V20 IsEnableOther.
            ' source.FunctionLimit and targetV55.FunctionLimit must be non-null.
            targetV55.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            targetV55.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            targetV55.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            targetV55.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            targetV55.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            targetV55.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            ' The overridden V55 setting is returned.
            Return targetV55

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter

            ' Receives the V30 counter from the CUser chain.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Nothing destination for the V20-to-V23 hop.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' First hop, using the CUser converter rather than the CTrack one.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, backVersionObj)
            ' Destination for the V23-to-V30 hop. It is not read afterwards.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Second hop, V23 to V30.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(backVersionObj, currentVersionObj2)
            ' Final hop with the caller's dest. No function-limit override applies to counters.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.ConvertTypeCounter(currentVersionObj3, dest)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

            ' Receives the V30 size counter from the CUser chain.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Nothing destination for the first size-counter hop.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' First hop, V20 to V23, through CUser.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, backVersionObj)
            ' Destination for the second hop. It is not used afterwards.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Second hop, producing the V30 size counter.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(backVersionObj, currentVersionObj2)
            ' Final hop to V55. The caller's dest is forwarded and the result is returned
            ' unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CUser.ConvertSizeCounter(currentVersionObj3, dest)

        End Function

    End Class
End Namespace
