' Converts V20 user-authentication user data (collections, single users, auth user settings and
' counters) into V50 objects through the V20-to-V23, V23-to-V30 and V30-to-V50 converters in that
' order. The AppOption object is passed only to the final stage, never to the two earlier ones.
' After that stage, ConvertItem and ConvertAuthUserSetting overwrite six V50 function-limit flags,
' copying them from the V20 source's IsEnableOther. Collection methods do not apply this overwrite
' themselves here; they rely entirely on the V30-to-V50 stage.
Imports NSC = DRADEVIO.bt.psa.v2

Namespace V20toV50.UserAuth
    ''' <summary>
    ''' CUser情報クラス(DataConvertV20to23,V23toV30,V30toV50)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "Checkin追加関数(V50専用追加分)"
        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="sourceList">コピー元オブジェクト</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As NSC.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As NSC.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

            ' The V20 list becomes a V23 collection and then a V30 collection. Neither of these
            ' stages receives oAppOption, so any option-dependent handling can happen only in the
            ' final step.
            Dim v30Collection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' oAppOption is passed to the V30-to-V50 stage along with the V30 collection, and that
            ' stage's result is returned as is.
            ret = V30toV50.UserAuth.CUser.CreateCollection(v30Collection, oAppOption)
            Return ret

        End Function

        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="sourceList">コピー元配列</param>
        ''' <param name="destList">チェックインしたコレクション</param>
        ''' <param name="intStartIndex">コピー開始インデックス</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As NSC.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer, ByVal oAppOption As NSC.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim ret As Integer

            ' The complete source list is first converted into a new V30 collection, exactly as in
            ' CreateCollection. The start index and destination are used only afterwards.
            Dim v30Collection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' destList (ByRef), intStartIndex and oAppOption go unchanged to the final stage, and
            ' its integer result is returned without change.
            ret = V30toV50.UserAuth.CUser.MoveCollection(v30Collection, destList, intStartIndex, oAppOption)

            Return ret

        End Function

        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As NSC.DataObject.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal oAppOption As NSC.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
            ' Both intermediate stages get Nothing as their destination, so the caller's dest is
            ' used only in the V30-to-V50 call below.
            Dim v30Item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing)
            ' The result must not be Nothing, and its AuthUserSetting.FunctionLimit must exist,
            ' because the following lines write into it without checking.
            Dim v50Item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo = _
            V30toV50.UserAuth.CUser.ConvertItem(v30Item, dest, oAppOption)
            ' These six assignments must run after the V30-to-V50 call, or that call could
            ' overwrite them. They read the original V20 source rather than the V30 item, so each
            ' of the six V50 flags equals the V20 IsEnableOther value. For example, IsEnableOther
            ' = False turns all six off.
            v50Item.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v50Item.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v50Item.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v50Item.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v50Item.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            v50Item.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' The item returned is the same object whose flags were just set, so callers see the
            ' overwritten values.
            ret = v50Item
            Return ret
        End Function

        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As NSC.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As NSC.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            Dim v30AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            Dim v50AuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            ' The setting goes through the V20-to-V23 and V23-to-V30 converters with Nothing as
            ' the destination each time, and without oAppOption.
            v30AuthUserSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing)
            ' The caller's ByRef dest and oAppOption reach only this final stage. The returned
            ' setting is then changed in place below.
            v50AuthUserSetting = V30toV50.UserAuth.CUser.ConvertAuthUserSetting(v30AuthUserSetting, dest, oAppOption)
            ' Applies the same six-flag rule as ConvertItem, but reads source.FunctionLimit
            ' directly because source here is already the auth user setting. Any change to the set
            ' of copied flags should be made in both methods.
            v50AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            v50AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            v50AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            v50AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            v50AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            v50AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            ret = v50AuthUserSetting
            Return ret

        End Function

        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As NSC.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters go through all three stages with no AppOption and no flag changes
            ' afterwards. Only the final step receives dest.
            Dim v30TypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing)
            ret = V30toV50.UserAuth.CUser.ConvertTypeCounter(v30TypeCounter, dest)
            Return ret

        End Function

        ''' <summary>V50追加時　「Checkin」　と同等の動作を行う為の関数</summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As NSC.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            Dim ret As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same pattern as type counters: Nothing as the intermediate
            ' destinations, then the caller's dest and the final stage's result.
            Dim v30SizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(NSC.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing)
            ret = V30toV50.UserAuth.CUser.ConvertSizeCounter(v30SizeCounter, dest)
            Return ret

        End Function

#End Region

    End Class
End Namespace
