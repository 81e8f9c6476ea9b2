' Converts user information, its authentication settings, and the type and size counters from V20
' to V60. Each method nests the V20 to V23, V23 to V30 and V30 to V60 converters, innermost first,
' with Nothing as the destination for the intermediate stages. The V20 application option reaches
' only the last stage. ConvertItem and ConvertAuthUserSetting then post-process the V60 result:
' they overwrite six function-limit flags with the source's single IsEnableOther value, so one V20
' setting decides all six V60 flags.
Imports TO_V60 = DRADEVIO.bt.psa.v4
Imports TO_V20 = DRADEVIO.bt.psa.v2
Imports TO_V23 = DRADEVIO.bt.psa.v2
Imports TO_V30 = DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V20toV60.UserAuth
    Public Class CUser

        ''' <summary>
        ''' A20 -> A31に変換する
        ''' </summary>
        ''' <param name="sourceList">変換元のリスト</param>
        ''' <param name="oAppOption">オプション情報</param>
        ''' <remarks>
        ''' 1. oAppOptionにより、アプリケーションバージョンを更新する
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As TO_V20.DataObject.Device.UserAuth.CUserInfoCollection, _
           ByVal oAppOption As TO_V20.Plugin.InterfaceDefine.AppOption.CAppOption) As TO_V60.DataObjectV60.Device.UserAuth.CUserInfoCollection

            ' Only the V30 to V60 stage receives oAppOption; the V23 and V30 collections are built
            ' without it.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.CreateCollection( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection( _
            sourceList)), oAppOption)

        End Function

        ''' <summary>
        ''' セントラルアドレス帳のコレクション(V23)をコレクション(V31)に移し変える
        ''' </summary>
        ''' <param name="sourceList">変換元のリスト</param>
        ''' <param name="intStartIndex">変換を開始するインデックス</param>
        ''' <param name="oAppOption">オプション情報</param>
        ''' <returns>変換後のインデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As TO_V20.DataObject.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As TO_V60.DataObjectV60.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, ByVal oAppOption As TO_V20.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' As in the track converter, the first two hops build a complete V30 collection with
            ' CreateCollection. Only then are destList, intStartIndex and oAppOption handed to the
            ' V60 MoveCollection, whose Integer result is returned unchanged.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.MoveCollection( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection( _
            sourceList)), destList, intStartIndex, oAppOption)

        End Function

        ''' <summary>
        ''' A21 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <param name="oAppOption">オプション情報</param>
        ''' <remarks>
        ''' 1. oAppOptionにより、アプリケーションバージョンを更新する
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As TO_V20.DataObject.Device.UserAuth.CUserInfo, _
          ByVal dest As TO_V60.DataObjectV60.Device.UserAuth.CUserInfo, _
          ByVal oAppOption As TO_V20.Plugin.InterfaceDefine.AppOption.CAppOption) As TO_V60.DataObjectV60.Device.UserAuth.CUserInfo

            Dim returnValue As TO_V60.DataObjectV60.Device.UserAuth.CUserInfo = Nothing

            ' dest is ByVal, so a reassignment inside the V60 converter never reaches the caller's
            ' variable. The caller gets the converted user only through the return value, which
            ' the lines below modify before it is returned.
            returnValue = TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.ConvertItem( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem( _
            source, Nothing), Nothing), dest, oAppOption)


            'FunctionLimitの戻り値とsourceのBoolean値の整合を取る
            returnValue.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Together with the line above, these lines copy six V60 flags from the one V20
            ' IsEnableOther value, replacing whatever the chain set. For example, a source with
            ' IsEnableOther False yields all six flags False. Both source and returnValue must
            ' have AuthUserSetting and FunctionLimit set, or these assignments throw
            ' NullReferenceException.
            returnValue.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnValue.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnValue.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnValue.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnValue.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' The returned object is the one produced by the chain, with only those six flags
            ' changed.
            Return returnValue

        End Function


        ''' <summary>
        '''     A20 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks>
        ''' 
        ''' </remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As TO_V20.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
         ByRef dest As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByVal oAppOption As TO_V20.Plugin.InterfaceDefine.AppOption.CAppOption) As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting

            Dim returnValue As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' This is the same three-stage chain as ConvertItem, but dest is ByRef here. If the
            ' V30 to V60 converter reassigns its ByRef dest, the caller's variable changes too.
            returnValue = TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.ConvertAuthUserSetting( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting( _
            source, Nothing), Nothing), dest, oAppOption)

            ' Applies the same six-flag override as ConvertItem, here directly on the settings
            ' object. Each flag takes source.FunctionLimit.IsEnableOther, so a True value enables
            ' all six. Neither source.FunctionLimit nor returnValue.FunctionLimit may be Nothing.
            returnValue.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            returnValue.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            returnValue.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            returnValue.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            returnValue.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            returnValue.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            Return returnValue

        End Function

        ''' <summary>
        '''     A20 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks>
        '''
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As TO_V20.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
         ByRef dest As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            ' Counters need no application option and no post-processing, so the V60 stage's
            ' result is returned directly.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.ConvertTypeCounter( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter( _
            source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        '''     A20 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks>
        '''
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As TO_V20.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
         ByRef dest As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            ' This has the same shape as ConvertTypeCounter, applied to the size counter.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CUser.ConvertSizeCounter( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter( _
            source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
