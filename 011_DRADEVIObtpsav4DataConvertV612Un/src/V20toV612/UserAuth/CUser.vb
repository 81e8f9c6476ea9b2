' Converts user information from v2.0 to v6.1.2. This covers user-info collections, single users,
' authenticated-user settings, and the type and size counters. Each path sends its input through
' the v2.0 to v2.3 and v2.3 to v3.0 converters, then through the v3.0 to v6.1.2 converter. That
' last converter is the only stage that receives the app option. After conversion, ConvertItem and
' ConvertAuthUserSetting copy the v2.0 IsEnableOther function-limit flag onto six v6.1.2
' function-limit flags. They read it from the original v2.0 object, not from any intermediate.
Namespace V20toV612.UserAuth

    Public Class CUser

#Region "ユーザー情報変換処理"


#Region "ユーザー情報リスト(CUserInfoCollection)作成処理"

        ''' <summary>
        ''' v2.0  --> v6.1.2　変換
        ''' </summary>
        ''' <param name="sourceList">コピー元（ユーザー情報リスト）(V2.0)</param>
        ''' <param name="oAppOption">コピー元（ユーザー情報リスト）アプリオプション</param>
        ''' <returns>コピー先（ユーザー情報リスト）(V6.1.2)</returns>
        Public Shared Function CreateCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection

            'サブ処理
            Dim objList30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing
            ' The inner call converts the v2.0 list to v2.3, and the outer call converts that list
            ' to v3.0. Neither step receives oAppOption.
            objList30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList) _
                        )

            ' This path calls the final stage's collection converter directly, not this class's
            ' ConvertItem. So the IsEnableOther copy done in ConvertItem is not part of it.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.CreateCollection( _
                        objList30 _
                        , oAppOption _
                        )
        End Function

#End Region

#Region "ユーザー情報リスト(CUserInfoCollection)作成処理（アイテム移動）"

        ''' <summary>
        ''' v2.0  --> v6.1.2　アイテム移動
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト（ユーザー情報リスト）(V2.0)</param>
        ''' <param name="oAppOption">コピー元（ユーザー情報リスト）アプリオプション</param>
        ''' <param name="destList">コピー先リスト（ユーザー情報リスト）(V6.1.2)</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>成功／失敗</returns>
        Public Shared Function MoveCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection _
                    , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection _
                    , ByVal intStartIndex As Integer _
                    , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                    ) As Integer

            'サブ処理
            Dim objList30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = Nothing
            ' The full source list is converted to v3.0 before intStartIndex is used, whatever its
            ' value.
            objList30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList) _
                        )
            ' destList, intStartIndex and oAppOption all reach only this final stage. Its Integer
            ' result is returned as is. Like CreateCollection, this path does not run the
            ' IsEnableOther copy in ConvertItem.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.MoveCollection( _
                        objList30 _
                        , destList _
                        , intStartIndex _
                        , oAppOption _
                        )

        End Function


#End Region

#Region "変換メソッド"

        ''' <summary>
        ''' 項目のコピー(v2.0  --> v6.1.2)
        ''' </summary>
        ''' <param name="source">コピー元ユーザー情報(V2.0)</param>
        ''' <param name="oAppOption">コピー元ユーザー情報アプリオプション</param>
        ''' <param name="dest">コピー先ユーザー情報(V6.1.2)</param>
        ''' <returns>コピー先ユーザー情報(V6.1.2)</returns>
        Public Shared Function ConvertItem( _
                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo _
                    , dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo _
                    , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo

            ' Both intermediate stages get a literal Nothing target, and only the nested return
            ' values carry the user forward. dest is ByVal here because it is declared without
            ' ByRef.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing) _
                        , Nothing _
                        )

            ' The app option is applied only in this v3.0 to v6.1.2 step. The function-limit flags
            ' it sets may be overwritten just below.
            Dim object30toV612 As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.ConvertItem(dest30, dest, oAppOption)

            ' Worked case: with IsEnableOther = True in the v2.0 user, all six flags below end
            ' True. These are address manual input, scan to USB, mobile print, web browser, USB
            ' read and auth device. With False, all six end False. These lines run after the final
            ' stage, so their values win. source.AuthUserSetting.FunctionLimit and the result's
            ' AuthUserSetting.FunctionLimit must not be Nothing, or a NullReferenceException is
            ' raised.
            object30toV612.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            object30toV612.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            object30toV612.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            object30toV612.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            object30toV612.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            object30toV612.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther


            ' The returned object is the final stage's result with the six flags overwritten. It
            ' is not necessarily the dest that was passed in.
            Return object30toV612

        End Function

        ''' <summary>
        ''' 項目のコピー (V2.0 --> V6.1.2)
        ''' </summary>
        ''' <param name="source">コピー元制限設定</param>
        ''' <param name="dest">コピー先制限設定</param>
        ''' <returns>コピー先制限設定</returns>
        Public Shared Function ConvertAuthUserSetting( _
                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting _
                    , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting _
                    , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting

            Dim oSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting = source
            ' The v2.3 intermediate is built with no existing target. oAppOption is not used at
            ' this step.
            Dim oSourceInter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _
                                = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(oSource, Nothing)

            ' The v2.3 setting is converted to v3.0, again from a Nothing target.
            Dim oDestInter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _
                                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(oSourceInter, Nothing)

            ' The caller's ByRef dest and oAppOption are given only to this final stage.
            Dim destV612 As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.ConvertAuthUserSetting(oDestInter, dest, oAppOption)

            ' These six assignments mirror those in ConvertItem and follow the same rule. The v2.0
            ' IsEnableOther value overrides whatever the final stage set. For example, False turns
            ' off all six features.
            destV612.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            destV612.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            destV612.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            destV612.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            destV612.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            destV612.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            ' The returned setting includes the six overridden flags. source.FunctionLimit must
            ' not be Nothing.
            Return destV612

        End Function


        ''' <summary>
        ''' 項目のコピー (V2.0 --> V6.1.2)
        ''' </summary>
        ''' <param name="source">コピー元制限設定</param>
        ''' <param name="dest">コピー先制限設定</param>
        ''' <returns>コピー先制限設定</returns>
        Public Shared Function ConvertTypeCounter( _
                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                    , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

            Dim oSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
            ' The type counter passes through v2.0 to v2.3, then v2.3 to v3.0, each with a Nothing
            ' target.
            Dim oSourceInter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                                = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(oSource, Nothing)

            Dim oDestInter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _
                                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(oSourceInter, Nothing)

            ' Only this last stage sees the caller's dest. No function-limit override applies to
            ' counters.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.ConvertTypeCounter(oDestInter, dest)

        End Function

        ''' <summary>
        ''' 項目のコピー(V2.0 --> V6.1.2)
        ''' </summary>
        ''' <param name="source">コピー元制限設定</param>
        ''' <param name="dest">コピー先制限設定</param>
        ''' <returns>コピー先制限設定</returns>
        Public Shared Function ConvertSizeCounter( _
                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                    , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

            Dim oSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
            ' The size counter follows the same two intermediate steps as the type counter.
            Dim oSourceInter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                                = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(oSource, Nothing)

            Dim oDestInter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _
                                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(oSourceInter, Nothing)

            ' The final stage receives the caller's dest, and its result is returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CUser.ConvertSizeCounter(oDestInter, dest)

        End Function

#End Region

#End Region

    End Class

End Namespace
