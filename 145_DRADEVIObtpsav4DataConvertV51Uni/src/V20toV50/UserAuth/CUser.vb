' Converts V20 user records, user collections, per-user authentication settings and counters to
' V50. It chains the V20 to V23, V23 to V30 and V30 to V50 converters. The application option
' object is given only to the final V30 to V50 stage, and intermediate stages get Nothing as their
' destination. After the chain, ConvertItem and ConvertAuthUserSetting overwrite six
' function-limit flags in the result with the source's single IsEnableOther value. Those flags
' therefore never keep what the chain produced for them.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V23Convert = DRADEVIO.bt.psa.v2.DataConvertV23
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31convert = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V50Convert = DRADEVIO.bt.psa.v4.DataConvertV51

Namespace V20toV50.UserAuth
    ''' <summary>Class that implementing the convert CUser</summary>
    Public Class CUser

#Region "List Group functions"
        ''' <summary>Create instance of class CUserInfoCollection from source</summary>
        Public Shared Function CreateCollection(ByVal sourceList As V20.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V50.Device.UserAuth.CUserInfoCollection
            ' oAppOption is not used by the V23 or V30 collection builders. It is passed only to
            ' the V30 to V50 call, which creates the returned collection.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
                ),
                oAppOption
            )
        End Function

        ''' <summary>Move collection from source to dest</summary>
        ''' <param name="sourceList">the collection from source</param>
        ''' <param name="destList">the collection contain result</param>
        ''' <returns>How many element is moved</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V20.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As V50.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer _
                                              , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                              As Integer
            ' A temporary V30 collection is built first. The V30 to V50 MoveCollection then fills
            ' destList from intStartIndex using oAppOption, and its moved-element count is
            ' returned.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
                ),
                destList,
                intStartIndex,
                oAppOption
            )
        End Function
#End Region 'List Group function

        ''' <summary>Convert CUserInfo value</summary>
        Public Shared Function ConvertItem(ByVal source As V20.Device.UserAuth.CUserInfo, ByVal dest As V50.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V50.Device.UserAuth.CUserInfo
            ' The result is held in a local so that its flags can be adjusted after conversion,
            ' rather than being returned directly from the chain.
            Dim retValue As V50.Device.UserAuth.CUserInfo
            ' dest is ByVal here, so if the final stage substitutes a new object the caller's
            ' reference is not updated. The returned value is the object that carries the flag
            ' changes below.
            retValue = V50Convert.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem( _
                       V31convert.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                       V23Convert.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
            ' These assignments must follow the chain, because they overwrite whatever the V30 to
            ' V50 step set. For example, a source with IsEnableOther = False yields False for all
            ' six flags, whatever the other source flags were. They read the original V20 source,
            ' so source.AuthUserSetting.FunctionLimit and the result's FunctionLimit must both be
            ' non-null, or a NullReferenceException is raised.
            retValue.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retValue.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' Mobile print, web browser, USB read and authentication-device permissions take the
            ' same single source value as the two flags above.
            retValue.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retValue.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retValue.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            retValue.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' The returned object is the chain's result with the six flags overwritten.
            Return retValue
        End Function


        ''' <summary>
        ''' Converts one authentication setting through the three stages and then applies the same
        ''' six-flag override as ConvertItem, this time directly on the setting's FunctionLimit. The
        ''' result comes from the final stage, so the caller's dest is updated only if that stage
        ''' assigns to it.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V20.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V50.Device.UserAuth.Parameter.CAuthUserSetting
            Dim retValue As V50.Device.UserAuth.Parameter.CAuthUserSetting
            retValue = V50Convert.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting( _
       V31convert.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
       V23Convert.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
            ' The flags are set after the chain so that the source's IsEnableOther takes
            ' precedence. Both source.FunctionLimit and retValue.FunctionLimit must exist.
            retValue.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            retValue.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            retValue.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            retValue.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            retValue.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            retValue.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            ' The returned setting carries the six flags copied from
            ' source.FunctionLimit.IsEnableOther.
            Return retValue
        End Function


        ''' <summary>Convert CTypeCounter value</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V50.Device.UserAuth.Parameter.CTypeCounter) As V50.Device.UserAuth.Parameter.CTypeCounter
            ' No oAppOption is involved here. The counter goes through the three stages, and only
            ' the last one receives dest.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing),
                     Nothing
                ),
                dest
            )
        End Function

        ''' <summary>Convert CSizeCounter value</summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V50.Device.UserAuth.Parameter.CSizeCounter) As V50.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters use the same three-stage chain as type counters, with dest handed only
            ' to the V30 to V50 step.
            Return V50Convert.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter _
            (
                V31convert.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter _
                (
                    V23Convert.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing),
                     Nothing
                ),
                dest
            )
        End Function

    End Class
End Namespace
