/*
 * Converts user-authentication data from the V2.0 object model to V5.0 by chaining three existing
 * single-step converters: V2.0 to V2.3, V2.3 to V3.0, and V3.0 to V5.0. The AppOption reaches only
 * the final step. ConvertItem and ConvertAuthUserSetting do one more thing after the chain. They
 * copy the V2.0 source's IsEnableOther flag into six V5.0 function-limit flags, and this overrides
 * whatever the final step set for them. The collection methods and the counter methods return the
 * chain's result unchanged. In MoveCollection, only the last step places entries into the caller's
 * list from a start index.
 */
using DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV50.UserAuth
{
    /// <summary>
    /// ユーザ認証データクラス
    /// V2.0のオブジェクトをV5.0のオブジェクトへ変換する。
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// 認証情報のコレクションを変換する。
        /// </summary>
        /// <param name="sourceList">変換元のコレクションオブジェクト</param>
        /// <param name="oAppOption">AppOption情報</param>
        /// <returns>変換結果</returns>
        public static CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Innermost first: V2.0 to V2.3, then V2.3 to V3.0, then V3.0 to V5.0 with oAppOption.
            // Unlike ConvertItem, no flags are copied from the V2.0 source afterwards; the result
            // is exactly what the last step returns.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(
                    sourceList)),
                    oAppOption);
        }

        /// <summary>
        /// 認証情報のコレクションを変換して、コレクションに格納する。  
        /// </summary>
        /// <param name="sourceList">変換元のコレクションオブジェクト</param>
        /// <param name="destList">変換結果の格納先コレクション</param>
        /// <param name="intStartIndex">destListのどのインデックスから格納するか指定する</param>
        /// <param name="oAppOption">AppOption情報</param>
        /// <returns>このメソッドが終了した時intStartIndexに格納される値</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The first two steps build fresh collections. Only the V3.0 to V5.0 step moves
            // entries into destList, starting at intStartIndex. Its return value is passed through
            // as the next start index.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(
                        sourceList)),
                        ref destList,
                        intStartIndex,
                        oAppOption);
        }

        /// <summary>
        /// 認証情報（オブジェクト）を変換する。
        /// </summary>
        /// <param name="source">変換元のオブジェクト</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <param name="oAppOption">AppOption情報</param>
        /// <returns>変換結果</returns>
        public static CUserInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo source, CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The intermediate steps get null destinations; the caller's dest and oAppOption go
            // only to the V3.0 to V5.0 step. The converted object is taken into destTmp so that
            // the flags below can be overwritten before it is returned.
            CUserInfo destTmp = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(
                                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(
                                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(
                                source,
                                null),
                                null),
                                dest,
                                oAppOption);

            // These six assignments run after the chain, so they override any value the last step
            // set. For example, if the V2.0 IsEnableOther is false, all six flags end up false,
            // whatever the V3.0 to V5.0 step produced.
            destTmp.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput      = source.AuthUserSetting.FunctionLimit.IsEnableOther;   // [AddressManualInput] = [その他]
            destTmp.AuthUserSetting.FunctionLimit.IsEnableScanToUsb               = source.AuthUserSetting.FunctionLimit.IsEnableOther;   // [ScanToUsb]          = [その他]
            destTmp.AuthUserSetting.FunctionLimit.IsEnableMobilePrint             = source.AuthUserSetting.FunctionLimit.IsEnableOther;   // [MobilePrint]        = [その他]
            destTmp.AuthUserSetting.FunctionLimit.IsEnableWebBrowser              = source.AuthUserSetting.FunctionLimit.IsEnableOther;   // [WebBrowser]         = [その他]
            destTmp.AuthUserSetting.FunctionLimit.IsEnableUsbRead                 = source.AuthUserSetting.FunctionLimit.IsEnableOther;   // [UsbRead]            = [その他]
            destTmp.AuthUserSetting.FunctionLimit.IsEnableAuthDevice              = source.AuthUserSetting.FunctionLimit.IsEnableOther;   // [AuthDevice]         = [その他]
            
            // The returned object is the one the chain produced, carrying the six flags set above.
            return destTmp;
        }

        /// <summary>
        /// ユーザ認証の設定を変換する。
        /// </summary>
        /// <param name="source">ユーザ認証の設定</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <param name="oAppOption">AppOption情報</param>
        /// <returns>変換結果</returns>
        public static CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Local ref destination for the V2.0 to V2.3 settings step. It is not read after the
            // chain.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting objV23 = null;
            // Local ref destination for the V2.3 to V3.0 settings step. It is not read after the
            // chain.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting objV30 = null;
            
            // Same order as ConvertItem. The caller's dest goes by ref to the last step, and that
            // step's result is held in destTmp so the flags below can be applied to it.
            CAuthUserSetting destTmp = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(
                                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(
                                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(
                                        source,
                                        ref objV23),
                                        ref objV30),
                                        ref dest,
                                        oAppOption);

            // As in ConvertItem, the six V5.0 flags copy the V2.0 IsEnableOther value. If
            // IsEnableOther is true, all six become true after the chain.
            destTmp.FunctionLimit.IsEnableAddressManualInput    = source.FunctionLimit.IsEnableOther;   // [AddressManualInput] = [その他]
            destTmp.FunctionLimit.IsEnableScanToUsb             = source.FunctionLimit.IsEnableOther;   // [ScanToUsb]          = [その他]
            destTmp.FunctionLimit.IsEnableMobilePrint           = source.FunctionLimit.IsEnableOther;   // [MobilePrint]        = [その他]
            destTmp.FunctionLimit.IsEnableWebBrowser            = source.FunctionLimit.IsEnableOther;   // [WebBrowser]         = [その他]
            destTmp.FunctionLimit.IsEnableUsbRead               = source.FunctionLimit.IsEnableOther;   // [UsbRead]            = [その他]
            destTmp.FunctionLimit.IsEnableAuthDevice            = source.FunctionLimit.IsEnableOther;   // [AuthDevice]         = [その他]

            // The caller gets this object through the return value; dest holds whatever the last
            // step assigned to it by ref.
            return destTmp;
        }

        /// <summary>
        /// ユーザ認証カウンター情報を変換する。
        /// </summary>
        /// <param name="source">ユーザ認証カウンター情報</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <returns>変換結果</returns>
        public static CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            // Intermediate ref destination for the V2.3 type counter; it stays local.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter objV23 = null;
            // Intermediate ref destination for the V3.0 type counter; it stays local.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter objV30 = null;
            // Plain three-step chain: counters get no AppOption and no flag copying afterwards.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(
                        source,
                        ref objV23),
                        ref objV30),
                        ref dest);
        }

        /// <summary>
        /// ユーザ認証サイズカウンター情報を変換する。
        /// </summary>
        /// <param name="source">ユーザ認証サイズカウンター情報</param>
        /// <param name="dest">変換結果の格納先オブジェクト</param>
        /// <returns>変換結果</returns>
        public static CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            // Intermediate ref destination for the V2.3 size counter; it stays local.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter objV23 = null;
            // Intermediate ref destination for the V3.0 size counter; it stays local.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter objV30 = null;
            // Same plain chain as ConvertTypeCounter. Only the caller's dest reaches the final
            // step, by ref.
            return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(
                        source,
                        ref objV23),
                        ref objV30),
                        ref dest);
        }
    }    
}
