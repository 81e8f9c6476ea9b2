' Converts V20 user records and their authentication parameters into the V50 model through the V20
' to V23, V23 to V30 and V30 to V50 converters in sequence. Only the final V50 step is given the
' application options object. For single users and user settings, the result is then patched: six
' V50 function-limit flags are all copied from the V20 IsEnableOther flag.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V20toV50.UserAuth
Public Class CUser


#Region "Method"
    ''' <summary>
    ''' Builds a new V50 user collection. The collection paths here do not add the IsEnableOther
    ''' copy that ConvertItem and ConvertAuthUserSetting perform after the chain.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) As DataObjectV50.Device.UserAuth.CUserInfoCollection
        Return V30toV50.UserAuth.CUser.CreateCollection _
                    (V23toV30.UserAuth.CUser.CreateCollection _
                        (V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
    End Function

    ''' <summary>
    ''' Intermediate V23 and V30 collections are created first. Only the final step moves the users
    ''' into destList from intStartIndex, and its Integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption) As Integer
        Return V30toV50.UserAuth.CUser.MoveCollection _
                    (V23toV30.UserAuth.CUser.CreateCollection _
                        (V20toV23.UserAuth.CUser.CreateCollection(sourceList)), _
                        destList, intStartIndex, oAppOption)
    End Function

    ''' <summary>
    ''' dest is ByVal here, so a replacement object made by the final step reaches the caller only
    ''' through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo
        Dim oRet As DataObjectV50.Device.UserAuth.CUserInfo = Nothing
        oRet = V30toV50.UserAuth.CUser.ConvertItem _
                    (V23toV30.UserAuth.CUser.ConvertItem _
                        (V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)

        ' These assignments overwrite whatever the chain set: each of the six flags takes the
        ' single V20 IsEnableOther value. A source with IsEnableOther True yields all six True,
        ' and False yields all six False. The copy must come after the chain. source, oRet,
        ' AuthUserSetting and FunctionLimit must all be non-Nothing, or a NullReferenceException
        ' is thrown.
        oRet.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
        oRet.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
        oRet.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
        oRet.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
        oRet.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
        oRet.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

        Return oRet
    End Function

#Region "Widget"
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByVal oAppOption As CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

        Dim oRet As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
        oRet = V30toV50.UserAuth.CUser.ConvertAuthUserSetting( _
                V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                    V20toV23.UserAuth.CUser.ConvertAuthUserSetting( _
                        source, Nothing), Nothing), dest, oAppOption)

        ' Same fan-out as in ConvertItem, applied to a bare setting object. IsEnableOther on the
        ' V20 source decides all six V50 flags, overriding the values from the converter chain.
        oRet.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
        oRet.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
        oRet.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
        oRet.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
        oRet.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
        oRet.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

        Return oRet
    End Function

    ''' <summary>
    ''' The counter conversions take no application options and return the final step's result
    ''' without any patching.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, _
                                        ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        Return V30toV50.UserAuth.CUser.ConvertTypeCounter( _
                    V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                        V20toV23.UserAuth.CUser.ConvertTypeCounter( _
                            source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, _
                                        ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        Return V30toV50.UserAuth.CUser.ConvertSizeCounter( _
                    V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                        V20toV23.UserAuth.CUser.ConvertSizeCounter( _
                            source, Nothing), Nothing), dest)
    End Function
#End Region

#End Region

End Class
End Namespace
