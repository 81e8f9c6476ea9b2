/*
 * Converts user-authentication user records from the v2 model into the v7.9 model. Records can be
 * converted as a collection, moved into an existing collection, converted per user, or converted
 * as the user's authentication setting and counters. Data passes through the v2-to-v2.3 and
 * v2.3-to-v3.0 converters and then the v3.0-to-v7.9 converter, which alone receives the
 * application option. The user and authentication-setting conversions then overwrite six
 * function-limit flags of the v7.9 result with the single v2 IsEnableOther flag. That step must
 * come after the chain returns.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV79.UserAuth
{
    using DataObject = DRADEVIO.bt.psa.v2.DataObject;
    using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
    using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
    using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
    using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;
    using Plugin = DRADEVIO.bt.psa.v2.Plugin;

    /// <summary>
    /// ユーザ認証ユーザ管理画面情報変換クラス
    /// </summary>
    public class CUser
    {

        #region 情報
        /// <summary>
        /// コレクション情報変換処理
        /// </summary>
        /// <param name="sourceList">変換前オブジェクト</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.UserAuth.CUserInfoCollection CreateCollection(DataObject.Device.UserAuth.CUserInfoCollection sourceList, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // oAppOption is given only to the final stage; the first two stages convert the
            // collection without it.
            return DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.CreateCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption);
        }

        /// <summary>
        /// コレクションコピー処理
        /// </summary>
        /// <param name="sourceList">変換前コレクション</param>
        /// <param name="destList">変換後コレクション</param>
        /// <param name="intStartIndex">開始インデックス</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>変換後終了インデックス</returns>
        public static int MoveCollection(DataObject.Device.UserAuth.CUserInfoCollection sourceList, ref DataObjectV79.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The v2 collection is converted to v3.0 first. The v7.9 stage then moves it into
            // destList from intStartIndex using oAppOption and returns the end index. This method
            // adds no flag overrides of its own after the move.
            return DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.MoveCollection(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), ref destList, intStartIndex, oAppOption);
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.UserAuth.CUserInfo ConvertItem(DataObject.Device.UserAuth.CUserInfo source, DataObjectV79.Device.UserAuth.CUserInfo dest, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // dest is passed by value and the inner stages get null, so the converted user must be
            // taken from destBuff, the object the v7.9 stage returns.
            DataObjectV79.Device.UserAuth.CUserInfo destBuff =
                DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, null), null), dest, oAppOption);

            // The v2 model has one IsEnableOther flag where v7.9 has six separate function limits,
            // so each of the six is set to that one value. These writes come after the chain so
            // that they replace whatever the chain produced. For example, IsEnableOther false in
            // the source leaves all six flags false in the result.
            destBuff.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destBuff.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destBuff.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destBuff.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destBuff.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            destBuff.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther;

            return destBuff;
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DataObject.Device.UserAuth.Parameter.CAuthUserSetting source, ref DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting dest, Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The null locals give the v2.3 and v3.0 stages no existing setting object. Only the
            // final stage sees the caller's dest, by ref, together with oAppOption.
            DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting dest23 = null;
            DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting dest30 = null;
            DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting destBuff =
                DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref dest23), ref dest30), ref dest, oAppOption);
            // This repeats the ConvertItem fan-out on the setting itself: the single v2
            // IsEnableOther value is copied to all six v7.9 function-limit flags, replacing the
            // chain's values. destBuff is the object the final stage returned, so these writes
            // appear in the result.
            destBuff.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            destBuff.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther;
            destBuff.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther;
            destBuff.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther;
            destBuff.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther;
            destBuff.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther;
            return destBuff;
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Counters need no application option and no flag overrides, so the chain's result is
            // returned as it is.
            DataObjectV23.Device.UserAuth.Parameter.CTypeCounter dest23 = null;
            DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest30 = null;
            // The caller's dest reaches only the v7.9 stage, by ref, and the v2.3 and v3.0 objects
            // exist only inside this expression.
            return DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.ConvertTypeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref dest23), ref dest30), ref dest);
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref DataObjectV79.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // The size counter follows the same chain as the type counter, with null intermediate
            // targets.
            DataObjectV23.Device.UserAuth.Parameter.CSizeCounter dest23 = null;
            DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest30 = null;
            // The v7.9 stage's result is returned, and through ref it is also what the caller's
            // dest holds whenever that stage assigns to it.
            return DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.ConvertSizeCounter(DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref dest23), ref dest30), ref dest);
        }

        #endregion
    }
}
