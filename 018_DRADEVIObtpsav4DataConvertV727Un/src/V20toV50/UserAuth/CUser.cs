/*
 * Converts user information from the v2.0 model to v5.0 by composing the v2.0-to-v2.3,
 * v2.3-to-v3.0 and v3.0-to-v5.0 user converters, innermost first. In the collection, item and
 * auth-setting chains, the app option is passed only to the final stage. After their chain
 * returns, ConvertItem and ConvertAuthUserSetting overwrite six function-limit flags with the
 * original v2.0 IsEnableOther value, whatever the intermediate stages produced. Counter
 * conversions pass through this class without changes.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV50.UserAuth
{
    public class CUser
    {
        #region パブリック処理
        /// <summary>
        /// ユーザー情報コレクション作成処理
        /// </summary>
        /// <param name="sourceList">[IN]コピー元ユーザー情報コレクション</param>
        /// <param name="oAppOption">[IN]外部オプション</param>
        /// <returns>コピー先ユーザー情報コレクション</returns>
        public static CUserInfoCollection CreateCollection(v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // oAppOption reaches only V30toV50's CreateCollection; the v2.3 and v3.0 stages take
            // just the list.
            return V30toV50.UserAuth.CUser.CreateCollection(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption);
        }

        /// <summary>
        /// ユーザー情報コレクション移動処理
        /// </summary>
        /// <param name="sourceList">[IN]コピー元ユーザー情報コレクション</param>
        /// <param name="destList">[IN/OUT]コピー先ユーザー情報コレクション</param>
        /// <param name="intStartIndex">[IN]コピー元ユーザー情報コレクションの開始位置</param>
        /// <param name="oAppOption">[IN]外部オプション</param>
        /// <returns>コピー先ユーザー情報コレクション終了位置</returns>
        public static int MoveCollection(v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // The whole source list is converted to v3.0 with CreateCollection before the final
            // MoveCollection receives it with destList, intStartIndex and oAppOption. That stage's
            // int result is returned unchanged.
            return V30toV50.UserAuth.CUser.MoveCollection(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)),
                ref destList, intStartIndex, oAppOption);
        }
        #endregion

        #region プライベート処理
        /// <summary>
        /// ユーザー情報変換処理
        /// </summary>
        /// <param name="source">[IN]コピー元ユーザー情報</param>
        /// <param name="dest">[IN/OUT]コピー先ユーザー情報</param>
        /// <param name="oAppOption">[IN]外部オプション</param>
        /// <returns>コピー先ユーザー情報</returns>
        public static CUserInfo ConvertItem(v2.DataObject.Device.UserAuth.CUserInfo source, CUserInfo dest, CAppOption oAppOption)
        {
            // destItem is dereferenced right after the chain, so this method expects V30toV50's
            // ConvertItem to return an object whose AuthUserSetting.FunctionLimit is set.
            CUserInfo destItem = null;

            v2.DataObjectV23.Device.UserAuth.CUserInfo v23Temp = null;
            v3.DataObjectV30.Device.UserAuth.CUserInfo v30Temp = null;

            // v23Temp and v30Temp are passed by value as null; only dest and oAppOption reach the
            // final stage.
            destItem = V30toV50.UserAuth.CUser.ConvertItem(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, v23Temp), v30Temp), dest, oAppOption);

            // v23にv20の項目がコピーされず空になっているため、改めて値をコピー
            destItem.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            // All six flags take the same v2.0 IsEnableOther value. For example, IsEnableOther
            // false switches off manual address input, scan-to-USB, mobile print, web browser, USB
            // read and auth device together.
            destItem.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destItem.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destItem.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destItem.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destItem.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther;

            // The returned object is the final stage's result with these overrides applied; dest
            // is passed by value, so this method cannot reassign the caller's variable.
            return destItem;
        }

        /// <summary>
        /// ユーザーごとの課金設定変換処理
        /// </summary>
        /// <param name="source">[IN]コピー元ユーザーごとの課金設定</param>
        /// <param name="dest">[IN/OUT]コピー先ユーザーごとの課金設定</param>
        /// <param name="oAppOption">[IN]外部オプション</param>
        /// <returns>コピー先ユーザーごとの課金設定</returns>
        public static CAuthUserSetting ConvertAuthUserSetting(v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            CAuthUserSetting destItem = null;

            v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting v23Temp = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting v30Temp = null;

            // This is the same chain as for a whole user, applied to the settings part. dest and
            // both temporaries are passed by ref, and oAppOption goes only to V30toV50.
            destItem = V30toV50.UserAuth.CUser.ConvertAuthUserSetting(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref v23Temp), ref v30Temp), ref dest, oAppOption);

            // v23にv20の項目がコピーされず空になっているため、改めて値をコピー
            destItem.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            // These six overrides mirror the ones in ConvertItem but read source.FunctionLimit
            // directly, because source is already the settings object. When adding a flag, keep
            // both lists in step.
            destItem.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther;
            destItem.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther;
            destItem.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther;
            destItem.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther;
            destItem.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther;

            return destItem;
        }

        /// <summary>
        /// ユーザー回数を返却する変換処理
        /// </summary>
        /// <param name="source">[IN]コピー元ユーザー回数</param>
        /// <param name="dest">[IN/OUT]コピー先ユーザー回数</param>
        /// <returns>コピー先ユーザー回数</returns>
        public static CTypeCounter ConvertTypeCounter(v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref CTypeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter v23Temp = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter v30Temp = null;

            // Counters need no app option and no flag overrides; the last stage's result is
            // returned directly.
            return V30toV50.UserAuth.CUser.ConvertTypeCounter(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref v23Temp), ref v30Temp), ref dest);
        }

        /// <summary>
        /// ユーザー枚数を返却する変換処理
        /// </summary>
        /// <param name="source">[IN]コピー元ユーザー枚数</param>
        /// <param name="dest">[IN/OUT]コピー先ユーザー枚数</param>
        /// <returns>コピー先ユーザー枚数</returns>
        public static CSizeCounter ConvertSizeCounter(v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref CSizeCounter dest)
        {
            v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter v23Temp = null;
            v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter v30Temp = null;

            // The size-counter chain is the same as ConvertTypeCounter's, with both temporaries
            // starting as null.
            return V30toV50.UserAuth.CUser.ConvertSizeCounter(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(
                    v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref v23Temp), ref v30Temp), ref dest);
        }
        #endregion
    }
}
