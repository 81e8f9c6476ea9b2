' Converts v2 user records, user collections, authenticated-user settings and type and size
' counters to V53 by chaining the V20-to-V23, V23-to-V30 and V30-to-V53 converters. The
' application option is passed only to the final stage. ConvertItem and ConvertAuthUserSetting
' then post-process the V53 result: six function-limit flags are set from the single v2
' IsEnableOther flag of the original source, overwriting whatever the chain produced. Those writes
' read the v2 source directly, so they must run after the chain call. They also need the source's
' FunctionLimit to be non-null.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports CnvV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CnvV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports CnvV55 = DRADEVIO.bt.psa.v4.DataConvertV55
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin

Namespace V20toV53.UserAuth

    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As Device.UserAuth.CUserInfoCollection _
                                                , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption _
                                                ) As V53.Device.UserAuth.CUserInfoCollection

            ' The V23 and V30 CreateCollection calls take only the list, so oAppOption first takes
            ' effect at the V53 stage.
            Dim lstMiddle As V30.Device.UserAuth.CUserInfoCollection = CnvV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(CnvV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(lstMiddle, oAppOption)

        End Function

        ''' <summary>
        ''' Writes the converted users into destList from intStartIndex through the V53 stage and
        ''' returns that stage's integer result. The six-flag IsEnableOther copy done in ConvertItem
        ''' is not done in this method or in CreateCollection.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As V53.Device.UserAuth.CUserInfoCollection _
                                              , ByVal intStartIndex As Integer _
                                              , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption _
                                              ) As Integer

            Dim lstMiddle As V30.Device.UserAuth.CUserInfoCollection = CnvV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(CnvV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(lstMiddle, destList, intStartIndex, oAppOption)

        End Function

        Public Shared Function ConvertItem(ByVal source As Device.UserAuth.CUserInfo _
                                           , ByVal dest As V53.Device.UserAuth.CUserInfo _
                                           , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption _
                                           ) As V53.Device.UserAuth.CUserInfo

            Dim objMiddle As V30.Device.UserAuth.CUserInfo = CnvV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(CnvV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            ' The V53 stage receives the caller's dest and oAppOption. Its return value is the
            ' object whose flags are overwritten below. Because dest is ByVal, the caller gets a
            ' replacement object only through the return value.
            Dim objResult As V53.Device.UserAuth.CUserInfo = CnvV55.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(objMiddle, dest, oAppOption)

            ' Example: a v2 user with IsEnableOther = True gets all six V53 flags set to True:
            ' address manual input, scan to USB, mobile print, web browser, USB read and auth
            ' device. With False, all six become False, regardless of what the V30-to-V53 stage
            ' assigned to them.
            objResult.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objResult.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objResult.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objResult.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objResult.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objResult.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            Return objResult

        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByRef dest As V53.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption _
                                                      ) As V53.Device.UserAuth.Parameter.CAuthUserSetting

            Dim objSourceV23 As V23.Device.UserAuth.Parameter.CAuthUserSetting = CnvV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
            Dim objSourceV30 As V30.Device.UserAuth.Parameter.CAuthUserSetting = CnvV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(objSourceV23, Nothing)
            ' The V53 stage receives the caller's ByRef dest and oAppOption. The overrides below
            ' write to the object that stage returns.
            Dim objResult As V53.Device.UserAuth.Parameter.CAuthUserSetting = CnvV55.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(objSourceV30, dest, oAppOption)

            ' Applies the same six-flag mapping as ConvertItem, but reads source.FunctionLimit
            ' directly because the source here is already the setting rather than the whole user.
            objResult.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            objResult.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            objResult.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            objResult.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            objResult.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            objResult.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            Return objResult

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As Device.UserAuth.Parameter.CTypeCounter _
                               , ByRef dest As V53.Device.UserAuth.Parameter.CTypeCounter _
                               ) As V53.Device.UserAuth.Parameter.CTypeCounter

            ' Counters go through the CUser converters at every stage, not the CTrack ones, even
            ' though the parameter types are the same.
            Dim objSourceV23 As V23.Device.UserAuth.Parameter.CTypeCounter = CnvV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
            Dim objSourceV30 As V30.Device.UserAuth.Parameter.CTypeCounter = CnvV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(objSourceV23, Nothing)
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(objSourceV30, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As Device.UserAuth.Parameter.CSizeCounter _
                                , ByRef dest As V53.Device.UserAuth.Parameter.CSizeCounter _
                                ) As V53.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same CUser-based chain as type counters, with dest passed
            ' only to the last stage.
            Dim objSourceV23 As V23.Device.UserAuth.Parameter.CSizeCounter = CnvV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
            Dim objSourceV30 As V30.Device.UserAuth.Parameter.CSizeCounter = CnvV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(objSourceV23, Nothing)
            Return CnvV55.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(objSourceV30, dest)

        End Function

    End Class

End Namespace
