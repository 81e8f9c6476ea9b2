' Converts user-authentication data from the v2.0 object model to the v5.1 model in three stages:
' v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v5.1. The collection methods and the per-item methods
' all use this same chain, and only the last stage receives the application option object. The
' first two stages are given Nothing as their destination, so only the last stage receives the
' caller's dest. ConvertItem and ConvertAuthUserSetting then overwrite six function-limit flags
' that v3.x does not have, copying each one from the v2.0 source's IsEnableOther. The counter
' conversions take no option object.
Imports DRADEVIO.bt.psa.v4.DataObjectV51

Namespace V20tov51.UserAuth
    ''' <summary>
    ''' CUserクラス
    ''' </summary>
    Public Class CUser

#Region " Publicメソッド "
        ''' <summary>
        ''' CUserInfoコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">設定される値を含むCUserInfoCollectionのクラス</param>
        ''' <returns>CUserInfoCollectionのクラスを返す</returns>
        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
             ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
             As Device.UserAuth.CUserInfoCollection
            '変換
            Dim value23 As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The inner call runs first and turns the v2.0 collection into v2.3, and its result
            ' feeds the v2.3 to v3.0 converter. The stages cannot be reordered, because each one
            ' accepts only the previous version's type.
            value23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' The option object is passed only at this final stage. The returned v5.1 collection
            ' is whatever that converter builds.
            Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.CreateCollection(value23, oAppOption)
        End Function

        ''' <summary>
        ''' CUserコレクション移動
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">0 start index</param>
        ''' <returns>コピーした件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            '変換
            Dim sourceList23 As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The whole source is converted to a v3.0 collection here, before any element reaches
            ' destList.
            sourceList23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                                                           DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' destList is ByRef and is passed straight through, so if the v5.1 converter replaces
            ' the reference, the caller's variable is updated too. The returned copy count comes
            ' from that converter, and intStartIndex is zero-based.
            Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.MoveCollection(sourceList23, destList, _
                                                                                                              intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' CUserInfoデータをコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
             ByVal dest As Device.UserAuth.CUserInfo, _
             ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Device.UserAuth.CUserInfo
            '変換
            Dim value23 As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            '3.0->5.1で変わっていないParameter
            value23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                                                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            ' dest is handed only to this last stage. The earlier stages got Nothing.
            Dim value51 As Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.ConvertItem(value23, dest, oAppOption)
            '変更点をコピー（V3.xにはないParameter）
            value51.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' Each of these flags is read from source, the original v2.0 object, and not from
            ' value23, because v3.x has no such fields. For example, if source has IsEnableOther =
            ' True, all six flags end up True, whatever the v3.0 to v5.1 stage set.
            value51.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            value51.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            value51.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            value51.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            value51.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' dest is ByVal, so if the final stage returned a different object, the caller sees
            ' the overwritten flags only through this return value.
            Return value51
        End Function

        ''' <summary>
        ''' CAuthUserSettingデータ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
             ByRef dest As Device.UserAuth.Parameter.CAuthUserSetting, _
             ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
             ) As Device.UserAuth.Parameter.CAuthUserSetting
            '変換
            Dim value23 As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            '3.0->5.1で変わっていないParameter
            value23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting( _
                                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            ' dest is ByRef and is passed into the final stage, so a reassignment there reaches
            ' the caller's variable.
            Dim value51 As Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.ConvertAuthUserSetting(value23, dest, oAppOption)
            '変更点をコピー（V3.xにはないParameter）
            value51.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ' These are the same six overrides as in ConvertItem, taken from
            ' source.FunctionLimit.IsEnableOther. A setting converted on its own therefore matches
            ' one converted as part of a user item.
            value51.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            value51.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            value51.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            value51.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            value51.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            ' The returned object carries both the chained conversion and the six overridden
            ' flags.
            Return value51
        End Function

        ''' <summary>
        ''' CTypeCounterデータ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
             ByRef dest As Device.UserAuth.Parameter.CTypeCounter) _
             As Device.UserAuth.Parameter.CTypeCounter
            '変換
            Dim value23 As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' The counter conversions go through the same v2.0, v2.3, v3.0 chain, with Nothing as
            ' the destination at each intermediate stage.
            value23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter( _
                                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            ' No option object is involved, and no field is overridden after this final stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.ConvertTypeCounter(value23, dest)
        End Function

        ''' <summary>
        ''' CSizeCounterデータ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
             ByRef dest As Device.UserAuth.Parameter.CSizeCounter) _
             As Device.UserAuth.Parameter.CSizeCounter
            '変換
            Dim value23 As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' The chain is the same as for the type counter: two intermediate stages, each given
            ' Nothing as its destination.
            value23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter( _
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            ' dest is ByRef, so a replacement made by the v5.1 converter reaches the caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CUser.ConvertSizeCounter(value23, dest)
        End Function

#End Region

    End Class

End Namespace
