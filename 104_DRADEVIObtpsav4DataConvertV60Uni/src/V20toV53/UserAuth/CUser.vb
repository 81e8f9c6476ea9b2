' Converts V2.0 user info collections, single users, authenticated-user settings, and type and
' size counters to V5.3 through a chain: V2.0 to V2.3, V2.3 to V3.0, then V3.0 to V5.3. The
' caller's destination and app option are given only to the last stage. ConvertItem and
' ConvertAuthUserSetting then overwrite several V5.3 function-limit flags from the single V2.0
' IsEnableOther flag, so for those fields the chained value is replaced. Which flags are written
' depends on whether the _T4 compilation constant is defined.
Option Explicit On
Option Strict On

Imports DRADEVIO.BT.PSA.v4

Namespace V20toV53.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <param name="oAppOption">AppOption.</param>
        ''' <returns>Destination list.</returns>
        Public Shared Function CreateCollection(ByVal sourceList As BT.PSA.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                             ByVal oAppOption As BT.PSA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                          As BT.PSA.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim destList As BT.PSA.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' This CreateCollection applies no IsEnableOther mapping of its own; the
            ' function-limit flags in the returned list are whatever the stage converters produce.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            ' oAppOption is typed as a V2.0 app option but is consumed only by the V3.0-to-V5.3
            ' stage.
            destList = DataConvertV60.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(v3_data, oAppOption)
            Return destList
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <param name="destList">Destination list.</param>
        ''' <param name="intStartIndex">StartIndex</param>
        ''' <param name="oAppOption">AppOption.</param>
        ''' <returns>Count.</returns>
        Public Shared Function MoveCollection(ByVal sourceList As BT.PSA.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                               ByRef destList As BT.PSA.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                               ByVal intStartIndex As Integer, _
                                               ByVal oAppOption As BT.PSA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' As in CreateCollection, the source list is first turned into a standalone V3.0
            ' collection. The final stage then moves it into destList from intStartIndex and
            ' returns the count.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            Return DataConvertV60.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(v3_data, destList, intStartIndex, oAppOption)
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Working Destination data.</param>
        ''' <param name="oAppOption">AppOption.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertItem(ByVal source As BT.PSA.v2.DataObject.Device.UserAuth.CUserInfo, _
                                            ByVal dest As BT.PSA.v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                            ByVal oAppOption As BT.PSA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                         As BT.PSA.v4.DataObjectV53.Device.UserAuth.CUserInfo
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.CUserInfo
            Dim v41_data As BT.PSA.v4.DataObjectV53.Device.UserAuth.CUserInfo

            ' Both earlier stages start from a Nothing destination, so v3_data is built from
            ' source alone.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)

            ' The final stage receives the caller's dest and oAppOption. v41_data is the object
            ' whose flags are patched below, and that same object is returned.
            v41_data = BT.PSA.v4.DataConvertV60.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(v3_data, dest, oAppOption)
            ' Each of these flags is set from IsEnableOther, replacing what the chain produced.
            ' For example, IsEnableOther = True leaves all four True, and False leaves all four
            ' False. source.AuthUserSetting and its FunctionLimit must not be Nothing, or these
            ' reads throw NullReferenceException.
            v41_data.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v41_data.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v41_data.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v41_data.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther

#If Not _T4 Then

            ' Compiled only when _T4 is not defined. With _T4 defined, IsEnableUsbRead and
            ' IsEnableAuthDevice keep the values the chain gave them, so six flags follow
            ' IsEnableOther in one build and four in the other.
            v41_data.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v41_data.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

#End If

            ' dest is ByVal, so if the final stage returned a new object instead of filling dest,
            ' the caller sees it only through this return value.
            Return v41_data
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Working Destination data.</param>
        ''' <param name="oAppOption">AppOption.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As BT.PSA.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByRef dest As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByVal oAppOption As BT.PSA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                 As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim v41_data As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            ' Same chain as ConvertItem, but on the settings object alone; dest here is ByRef,
            ' unlike in ConvertItem.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)

            v41_data = BT.PSA.v4.DataConvertV60.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(v3_data, dest, oAppOption)
            ' The same IsEnableOther override as in ConvertItem, applied one level lower because
            ' v41_data is itself the settings object; source.FunctionLimit must be present.
            v41_data.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            v41_data.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            v41_data.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            v41_data.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther

#If Not _T4 Then

            ' Excluded when _T4 is defined, matching the conditional block in ConvertItem, so both
            ' methods patch the same set of flags.
            v41_data.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            v41_data.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

#End If

            Return v41_data
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Working Destination data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As BT.PSA.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) _
                                            As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters get no flag patching; the result is exactly what the final stage
            ' returns.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            Return DataConvertV60.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(v3_data, dest)

        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Working Destination data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As BT.PSA.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) _
                                            As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters likewise pass through the chain with nothing changed by this class.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            Return DataConvertV60.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(v3_data, dest)

        End Function

    End Class
End Namespace
