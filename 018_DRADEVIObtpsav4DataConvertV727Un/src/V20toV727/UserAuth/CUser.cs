/*
 * Converts user management data from the V20 model to the V727 model. This covers user info
 * collections, a paged move into an existing collection, single users, authenticated-user
 * settings, and the type and size counters. Each method chains the same-named V20-to-V23,
 * V23-to-V30 and V30-to-V727 converters, and the app options go only to the V727 stage.
 * ConvertItem and ConvertAuthUserSetting then overwrite six V727 function-limit flags from the
 * single V20 IsEnableOther flag, so those flags follow that source flag whatever the chain set.
 */
using V2 = DRADEVIO.bt.psa.v2;
using V3 = DRADEVIO.bt.psa.v3;
using V20 = DRADEVIO.bt.psa.v2.DataObject;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using V30 = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV727.UserAuth
{
    /// <summary>
    /// ユーザー管理情報生成クラス
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// ユーザー管理情報コレクション作成
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <param name="oAppOption">アプリオプション情報</param>
        /// <returns></returns>
        public static V30.Device.UserAuth.CUserInfoCollection CreateCollection(
            V20.Device.UserAuth.CUserInfoCollection sourceList, 
            V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The two earlier CreateCollection stages run without options; oAppOption is applied
            // only when the V30 collection becomes V727.
            return V30toV727.UserAuth.CUser.CreateCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)),
                oAppOption);
        }

        /// <summary>
        /// ユーザー管理情報コレクション差分作成
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <param name="destList">差分作成外部出力要求</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <param name="oAppOption">アプリオプション情報</param>
        /// <returns>最終ページ数</returns>
        public static int MoveCollection(
            V20.Device.UserAuth.CUserInfoCollection sourceList,
            ref V30.Device.UserAuth.CUserInfoCollection destList, 
            int intStartIndex, 
            V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The whole source list is converted up to V30 before paging. destList, intStartIndex
            // and oAppOption are used only by the V727 MoveCollection, whose int result is
            // returned.
            return V30toV727.UserAuth.CUser.MoveCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)),
                ref destList, intStartIndex, oAppOption);
        }

        /// <summary>
        /// ユーザー管理情報コレクション項目変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <param name="oAppOption">アプリオプション情報</param>
        /// <returns></returns>
        public static V30.Device.UserAuth.CUserInfo ConvertItem(
            V20.Device.UserAuth.CUserInfo source,
            V30.Device.UserAuth.CUserInfo dest, 
            V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // V30 here is the local that holds the converted user. The intermediate stages get
            // null targets and dest is passed by value, so the caller should rely on the return
            // value, not on dest being replaced.
            V30.Device.UserAuth.CUserInfo V30 =
                V30toV727.UserAuth.CUser.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, null), null), dest, oAppOption);
            // Each of these six flags is set from the one V20 IsEnableOther flag: false makes all
            // six false and true makes all six true. This runs after the chain so that these
            // values replace whatever the V727 stage set.
            V30.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            V30.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            V30.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            V30.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            V30.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            V30.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            return V30;
        }

        /// <summary>
        /// ユーザー管理情報認証ユーザー設定項目変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <param name="oAppOption">アプリオプション情報</param>
        /// <returns></returns>
        public static V30.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(
            V20.Device.UserAuth.Parameter.CAuthUserSetting source,
            ref V30.Device.UserAuth.Parameter.CAuthUserSetting dest, 
            V2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Intermediate by-ref targets, passed in as null and not read again.
            V23.Device.UserAuth.Parameter.CAuthUserSetting v23 = null;
            V3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting v30 = null;
            V30.Device.UserAuth.Parameter.CAuthUserSetting V30 =
                V30toV727.UserAuth.CUser.ConvertAuthUserSetting(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref v23), ref v30), ref dest, oAppOption);
            // Same six-flag override as in ConvertItem, applied to the settings object returned by
            // the chain, which is the object the caller gets back.
            V30.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            V30.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther;
            V30.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther;
            V30.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther;
            V30.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther;
            V30.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther;
            return V30;
        }

        /// <summary>
        /// ユーザー管理情報タイプカウンタ項目変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static V30.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(V20.Device.UserAuth.Parameter.CTypeCounter source, ref V30.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Counter conversions take no app options and have no post-processing; the V727
            // stage's result is returned as is.
            V23.Device.UserAuth.Parameter.CTypeCounter v23 = null;
            V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v30 = null;

            return V30toV727.UserAuth.CUser.ConvertTypeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref v23), ref v30), ref dest);
        }

        /// <summary>
        /// ユーザー管理情報ページカウンタ項目変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns></returns>
        public static V30.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(V20.Device.UserAuth.Parameter.CSizeCounter source, ref V30.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same chain for the size counter; only the V727 stage writes into dest.
            V23.Device.UserAuth.Parameter.CSizeCounter v23 = null;
            V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v30 = null;

            return V30toV727.UserAuth.CUser.ConvertSizeCounter(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref v23), ref v30), ref dest);
        }

    }
}
