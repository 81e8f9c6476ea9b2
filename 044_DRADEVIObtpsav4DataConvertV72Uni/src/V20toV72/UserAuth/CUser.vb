' Converts v20 authenticated users, their collections, per-user settings and counters to v72 by
' running each object through the v20-to-v23, v23-to-v30 and v30-to-v72 converters in that order.
' The application option goes only to the last stage. ConvertItem and ConvertAuthUserSetting then
' post-process the chain's result, copying the v20 IsEnableOther value into six v72 function-limit
' flags and overriding whatever the chain produced for them. The collection methods build whole
' v23 and v30 collections first, and MoveCollection places them into the caller's list from a
' start index.
Imports DRADEVIO.bt.psa.v4.ConstDefineV72.ConstDefineDeviceSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV72


Namespace V20toV72.UserAuth

    ''' <summary>
    ''' ユーザー認証ユーザー
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser


        ''' <summary>
        ''' oAppOption passes untouched to the v72 CreateCollection; the v23 and v30 collection
        ''' stages run without it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
            Return UnityToUnity.V30toV72.UserAuth.CUser.CreateCollection(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(
                         DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
                        ), oAppOption
                    )
        End Function

        ''' <summary>
        ''' Rebuilds the v23 and v30 collections from the whole sourceList on each call, then the
        ''' v72 MoveCollection places the items into destList from intStartIndex, and its Integer
        ''' result is returned. This method does no post-processing of its own on the moved items.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                       ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                       ByVal intStartIndex As Integer, _
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                   As Integer
            Return V30toV72.UserAuth.CUser.MoveCollection(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(
                         DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)
                        ), destList, intStartIndex, oAppOption)
        End Function

        ''' <summary>
        ''' convert
        ''' </summary>
        ''' <param name="source">v2オブジェクト</param>
        ''' <param name="dest">v4オブジェクト</param>
        ''' <returns>v4オブジェクト</returns>
        ''' <remarks>Modify 2025/01/17 キーオペレータEmail</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo

            '↓2025/01/17 Add Start
            Dim cResultCUserInfo As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
            ' Runs the chain with Nothing as dest for the v23 and v30 stages, and gives the
            ' caller's dest and oAppOption only to the v72 stage. The lines below write into the
            ' result's AuthUserSetting.FunctionLimit, so a Nothing result or FunctionLimit raises
            ' a NullReferenceException.
            cResultCUserInfo = V30toV72.UserAuth.CUser.ConvertItem(
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)

            'V23に存在しない項目のV20からの移行
            '單版のキーオペレータのホームに追加された項目は、制限機能一覧なので、
            '全てのその他と同じであることは考えられない為、v20～v23でその他で統一されていても考慮しない
            cResultCUserInfo.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            ' The six FunctionLimit assignments here run after the chain, so they override
            ' whatever the v72 stage set for these flags, and the value comes from the original
            ' v20 source rather than the converted object. For example, with IsEnableOther = False
            ' in source, all six flags end False even if the v72 stage left them True.
            ' source.AuthUserSetting.FunctionLimit must be non-null here.
            cResultCUserInfo.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            cResultCUserInfo.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            cResultCUserInfo.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            cResultCUserInfo.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            cResultCUserInfo.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther

            ' Returns the converted object with the six flags set. The same flag list is repeated
            ' in ConvertAuthUserSetting, so both paths stay consistent only while the two lists
            ' match.
            Return cResultCUserInfo
            '↑2025/01/17 Add End

        End Function


        ''' <summary>設定値</summary>
        ''' <param name="source">v2オブジェクト</param>
        ''' <param name="dest">v4オブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <remarks>Modify 2025/01/17 キーオペレータEmail</remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting

            ' The intermediates start as Nothing, so the v23 and v30 stages are given no existing
            ' setting object.
            Dim ConvertSelf2v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            Dim ConvertSelf2v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = Nothing

            ' The v20 setting becomes v23 here; source is still needed after the chain because its
            ' FunctionLimit is read again below.
            ConvertSelf2v23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ConvertSelf2v23)
            ConvertSelf2v30 = Nothing

            '↓2025/01/17 Add Start
            Dim cResultAuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            ' The v23 result is converted to v30 and then to v72 with dest and oAppOption; the
            ' returned setting is kept so its flags can be adjusted before returning.
            cResultAuthUserSetting = V30toV72.UserAuth.CUser.ConvertAuthUserSetting(
            DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(
                ConvertSelf2v23, ConvertSelf2v30), dest, oAppOption)

            'V23に存在しない項目のV20からの移行
            '單版のキーオペレータのホームに追加された項目は、制限機能一覧なので、
            '全てのその他と同じであることは考えられない為、v20～v23でその他で統一されていても考慮しない
            cResultAuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            ' This is the same six-flag copy as in ConvertItem, done at the setting level: each
            ' v72 flag takes source.FunctionLimit.IsEnableOther, so True in the v20 source turns
            ' all six on regardless of the converted values. Both FunctionLimit objects must be
            ' non-null.
            cResultAuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            cResultAuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            cResultAuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            cResultAuthUserSetting.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            cResultAuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther

            ' The object returned here is the chain's result with its six flags overwritten from
            ' source.
            Return cResultAuthUserSetting
            '↑2025/01/17 Add End

        End Function

        ''' <summary>
        ''' タイプカウンタ設定 
        ''' </summary>
        ''' <param name="source">元データ</param>
        ''' <param name="dest">返還元</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' Modify 2024/07/17 変換経路追加対応
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            Dim ConvertSelf2v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim ConvertSelf2v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Type counters get no extra handling: v20 to v23, then v23 to v30 with a Nothing
            ' dest, then v30 to v72 into dest.
            ConvertSelf2v23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ConvertSelf2v23)
            ConvertSelf2v30 = Nothing

            Return V30toV72.UserAuth.CUser.ConvertTypeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(ConvertSelf2v23, ConvertSelf2v30), dest)
        End Function


        ''' <summary>
        ''' サイズカウンタ設定
        ''' </summary>
        ''' <param name="source">元データ</param>
        ''' <param name="dest">返還元</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' Modify 2024/07/17 変換経路追加対応
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            Dim ConvertSelf2v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim ConvertSelf2v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Size counters follow the same plain chain; only the final v72 call receives dest.
            ConvertSelf2v23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ConvertSelf2v23)
            ConvertSelf2v30 = Nothing


            Return V30toV72.UserAuth.CUser.ConvertSizeCounter(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(ConvertSelf2v23, ConvertSelf2v30), dest)
        End Function

    End Class

End Namespace
