/*
 * Converts v2 authenticated-user data to the v77 model: user collections, a merge into an existing
 * v77 collection, single users, account settings, and the page-type and size counters. Each method
 * chains the V20toV23, V23toV30 and V30toV77 converters, and where a method takes oAppOption it
 * goes only to the last step. ConvertItem and ConvertAuthUserSetting then overwrite six v77
 * function-limit flags with the v2 IsEnableOther value, so those flags come out equal to it. The
 * counter methods are plain ref chains with no extra rule.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV77.UserAuth
{
    /// <summary>認証ユーザー情報変換クラス</summary>
    public class CUser
    {
        /// <summary>
        /// 認証ユーザー情報のリストを変換する
        /// </summary>
        /// <param name="sourceList">原本</param>
        /// <param name="oAppOption">機種依存情報</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The v23 and v30 steps take no oAppOption; it is handed only to the V30toV77
            // CreateCollection.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfoCollection _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfoCollection);

            // 認証ユーザー情報のリストを変換
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption);

            return _rtValue;
        }

        /// <summary>
        /// 認証ユーザー情報を移行用コレクション(連絡個数)へ変換する
        /// </summary>
        /// <param name="sourceList">原本</param>
        /// <param name="destList">移行先(参照)</param>
        /// <param name="intStartIndex">開始Index(情報登録側の最大値)</param>
        /// <param name="oAppOption">機種依存情報</param>
        /// <returns>移行件数</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The first two stages build a full v30 collection, and the last stage moves it into
            // destList from intStartIndex using oAppOption and returns the count it reports.
            int _rtValue = default(int);

            // 認証ユーザー情報のリストを変換
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), ref destList, intStartIndex, oAppOption);

            // Returns the moved count from the final stage unchanged.
            return _rtValue;
        }

        /// <summary>
        /// 認証ユーザー情報を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <param name="oAppOption">機種依存情報</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfo dest,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // The v23 and v30 holders and dest go in by value, so the converted user is taken from
            // the return value of the chain.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfo _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CUserInfo);
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo _oInfo23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo _oInfo30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo);

            // 認証ユーザー情報を変換
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, _oInfo23), _oInfo30), dest, oAppOption);

            //v20に存在しない機能制限はAuthUserSetting.FunctionLimit.IsEnableOtherから設定
            _rtValue.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            // This flag and its neighbours are assigned after the chain, so they override whatever
            // it set; the chain's result must carry a non-null AuthUserSetting.FunctionLimit, or
            // these lines throw NullReferenceException. Example: a v2 user with IsEnableOther
            // false gets all six flags false.
            _rtValue.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            _rtValue.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            _rtValue.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            _rtValue.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            _rtValue.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            // The returned object is the one the V30toV77 step produced, with the six flags
            // already replaced.
            return _rtValue;
        }

        /// <summary>
        /// アカウント設定情報を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <param name="oAppOption">機種依存情報</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting source,
            ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting dest,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Account settings use ref holders for the middle steps and pass the caller's dest and
            // oAppOption to the V30toV77 step.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _oSetting23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _oSetting30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting);
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CAuthUserSetting _rtValue =  DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref _oSetting23), ref _oSetting30), ref dest, oAppOption);

            //v20に存在しない機能制限はFunctionLimit.IsEnableOtherから設定
            _rtValue.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            // This is the same override as in ConvertItem, but on the setting itself: after the
            // chain, each of the six flags is set to source.FunctionLimit.IsEnableOther. Example:
            // IsEnableOther true gives all six true, and a null FunctionLimit in the source or the
            // result throws NullReferenceException.
            _rtValue.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther;
            _rtValue.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther;
            _rtValue.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther;
            _rtValue.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther;
            _rtValue.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther;
            // dest is passed by ref, so the caller's variable and this return value may both refer
            // to the converted settings.
            return _rtValue;
        }

        /// <summary>
        /// ページ累計情報を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // The page-type counter takes no oAppOption and gets no flag override; it is only the
            // three-step ref chain.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CTypeCounter);
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _oTypeCountert23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _oTypeCountert30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter);
            // Innermost first: v20 to v23 through _oTypeCountert23, v23 to v30 through
            // _oTypeCountert30, then v30 to v77 through dest.
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref _oTypeCountert23), ref _oTypeCountert30), ref dest);
            return _rtValue;
        }

        /// <summary>
        /// Size情報を変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // The size counter mirrors the page-type counter: each stage feeds the next, and only
            // dest reaches the caller.
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.Parameter.CSizeCounter);
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _oSizeCountert23 = default(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter);
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _oSizeCountert30 = default(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter);
            // Calls the CUser counter converters, not the CTrack ones, even though the parameter
            // types match those in CTrack.
            _rtValue = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref _oSizeCountert23), ref _oSizeCountert30), ref dest);
            return _rtValue;
        }
    }
}
