' Converts user records of the user-authentication data from the v2 model to the V50 model by
' chaining the V20toV23, V23toV30 and V30toV50 converters. The application option oAppOption
' reaches only the last stage; the first two run without it. After the chain, ConvertItem and
' ConvertAuthUserSetting overwrite six function-limit flags from the v2 source. For those flags,
' the v2 IsEnableOther value wins over whatever the chain produced. The type and size counter
' converters take no option and change nothing after the chain.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV50.UserAuth
    Public Class CUser
        ''' <summary>
        ''' The two inner stages convert sourceList without the option; oAppOption is used only when
        ''' the V30toV50 stage builds the final collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList _
                                                           As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
        End Function
        Public Shared Function MoveCollection(ByVal sourceList _
                                                           As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                           ByRef destList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                           ByVal intStartIndex As Integer, _
                                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                As Integer

            ' The v3.0 collection is built in full before the move, and oAppOption is held back
            ' until the last stage.
            Dim s3Col As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
                            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                                         v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))

            ' destList is ByRef, so the V30toV50 stage may replace the caller's collection; the
            ' Integer is that stage's result for the move from intStartIndex.
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(s3Col, destList, intStartIndex, oAppOption)

        End Function

        ''' <summary>
        ''' dest is ByVal here, while ConvertAuthUserSetting takes its dest ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                        As v4.DataObjectV50.Device.UserAuth.CUserInfo

            Dim s3Dest As v3.DataObjectV30.Device.UserAuth.CUserInfo = Nothing
            ' The chain's result is kept in objDest rather than returned at once, because the
            ' flags below must be written onto the object the V30toV50 stage hands back.
            Dim objDest As v4.DataObjectV50.Device.UserAuth.CUserInfo = v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem( _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
            v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), s3Dest), dest, oAppOption)

            'v1.0特有項目
#Region "[DeviceLimit]"            
            ' All six flags take the single v2 value IsEnableOther. For example, IsEnableOther =
            ' True makes address manual input, scan to USB, mobile print, web browser, USB read
            ' and auth device all True, and False makes all six False. This line reads
            ' source.AuthUserSetting.FunctionLimit, so a source with no AuthUserSetting or
            ' FunctionLimit throws NullReferenceException here.
            objDest.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDest.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDest.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDest.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDest.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            objDest.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

#End Region
            Return objDest
        End Function

        ''' <summary>
        ''' Uses the same chain and the same six-flag override as ConvertItem, but on the setting
        ''' object alone, so converting only the setting gives the same flag values as converting
        ''' the whole user.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                     ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            ' s3Dest starts as Nothing, so the V23toV30 stage writes into no caller-owned object;
            ' only the final stage receives dest and oAppOption.
            Dim s3Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim objDest As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting( _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
            v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), s3Dest), dest, oAppOption)

            'v1.0特有項目
            objDest.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ' Like the line above and the four below, this copies
            ' source.FunctionLimit.IsEnableOther, so source.FunctionLimit must not be Nothing; the
            ' assignments are independent of each other, so their order does not matter.
            objDest.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            objDest.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            objDest.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            objDest.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            objDest.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            Return objDest
        End Function

        ''' <summary>
        ''' This converter takes no oAppOption and makes no change after the chain; the result is
        ''' exactly what the V30toV50 stage returns.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
                                                As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            Dim s4Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter( _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
            v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), s4Dest), dest)

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, for the size counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
                                                As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            Dim s4Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter( _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
            v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), s4Dest), dest)

        End Function

    End Class
End Namespace
