/*
 * Converts user information, user collections, authentication user settings and counters from the
 * V20 model to V50 through the chain of V20toV23, V23toV30 and V30toV50 converters. The app option
 * goes only to the final step, the only one here whose signature takes it. ConvertItem and
 * ConvertAuthUserSetting add a step after the chain: six V50 function-limit flags are each set
 * from the single V20 IsEnableOther flag, overwriting what the chain produced for them. The
 * counter methods are plain chains.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV50.UserAuth;
using CUserInfoOld = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo;
using CUserInfoCollectionOld = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection;
using CAuthUserSettingOld = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting;
using CUserInfo = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo;
using CUserInfoCollection = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection;
using CAuthUserSetting = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting;
using CTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter;
using CSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter;


using CTypeCounterOld = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter;
using CSizeCounterOld = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V20toV50.UserAuth
{
    /// <summary>
    /// <para>ユーザー認証機能</para>
    /// <para>認証情報に関するクラス群を定義します。</para>
    /// </summary>
    /// <remarks>
    /// <para>クラス構成（2020/5/23 現在）</para>
    /// <para>[CTrack]　アプリ制御登録情報クラス</para>
    /// <para>[CTrackInfo]　アプリ制御登録情報</para>
    /// <para>[CTrackInfoCollection]　アプリ制御登録情報コレクションクラス</para>
    /// <para>[CAuthSetting]　認証制御機能クラス</para>
    /// <para>[CUserAuthSetting]　ユーザー認証機能クラス</para>
    /// <para>[CUserInfo]　ユーザー情報クラス</para>
    /// <para>[CUserInfoCollection]　ユーザー情報コレクションクラス</para>
    /// <para>[CAuthUserSetting]　ユーザー認証機能クラス</para>
    /// <para>[CExternalCounterUserSetting]　外部課金装置ユーザー認証機能クラス</para>
    /// <para>[CIcCardUserSetting]　ICカードユーザー認証機能クラス</para>
    /// <para>[CBluetoothUserSetting]　Bluetoothユーザー認証機能クラス</para>
    /// <para>[CEditIdUserSetting]　編集部ID認証機能クラス</para>
    /// <para>[CPIDUserSetting]　PID認証機能クラス</para>
    /// <para>[CExternalSystemSetting]　外部システム連携機能クラス</para>
    /// <para></para>
    /// <para>構成変更履歴（20200409 変更）</para>
    /// <para>追加　CAuthUserSetting　ユーザー認証機能クラス</para>
    /// <para>追加　CExternalCounterUserSetting　外部課金装置ユーザー認証機能クラス</para>
    /// <para>追加　CIcCardUserSetting　ICカードユーザー認証機能クラス</para>
    /// <para>追加　CBluetoothUserSetting　Bluetoothユーザー認証機能クラス</para>
    /// <para>追加　CEditIdUserSetting　編集部ID認証機能クラス</para>
    /// <para>追加　CPIDUserSetting　PID認証機能クラス</para>
    /// <para>追加　CExternalSystemSetting　外部システム連携機能クラス</para>
    /// <para>追加　CUserInfoCollection　ユーザー認証設定のコレクションクラス</para>
    /// </remarks>
    public class CUser
    {
        /// <summary>
        /// 機能一覧を受け取り、新しいコレクションを作成
        /// </summary>
        /// <param name="sourceList">旧のオブジェクト</param>
        /// <param name="oAppOption">オプション</param>
        /// <returns>新のオブジェクト</returns>
        public static CUserInfoCollection CreateCollection(CUserInfoCollectionOld sourceList, CAppOption oAppOption)
        {
            // The collection runs through both intermediate CreateCollection steps before the
            // V30toV50 step applies oAppOption. Unlike ConvertItem, this method adds no
            // IsEnableOther step, so the six flags keep whatever the chain produced.
            return DataConvertV711.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption);
        }

        /// <summary>
        /// 機能一覧を受け取り、新しいコレクションの指定位置に割り当てる
        /// </summary>
        /// <param name="sourceList">旧のオブジェクト</param>
        /// <param name="destList">新のオブジェクト</param>
        /// <param name="intStartIndex">新のオブジェクトを開始位置を指定</param>
        /// <param name="oAppOption">オプション</param>
        /// <returns>新のオブジェクトを終了位置を戻す</returns>
        public static int MoveCollection(CUserInfoCollectionOld sourceList, ref CUserInfoCollection destList, int intStartIndex, CAppOption oAppOption)
        {
            // As in CreateCollection, the first two steps build a V30 collection. The last step
            // places it into destList starting at intStartIndex, and the end position it returns
            // is passed back unchanged. destList is by ref, so that step can replace the caller's
            // collection.
            return DataConvertV711.UnityToUnity.V30toV50.UserAuth.CUser.MoveCollection(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), ref destList, intStartIndex, oAppOption);
        }

        /// <summary>
        /// 認証制御機能クラスのコピー
        /// </summary>
        /// <param name="source">旧のオブジェクト</param>
        /// <param name="dest">新のオブジェクト</param>
        /// <param name="oAppOption">オプション</param>
        /// <returns>新のオブジェクト</returns>
        public static CUserInfo ConvertItem(CUserInfoOld source, CUserInfo dest, CAppOption oAppOption)
        {
            // The intermediate destinations are typed nulls, so each step binds to the intended
            // overload. dest and oAppOption go to the final step only, and dest is passed by
            // value.
            CUserInfo ret = DataConvertV711.UnityToUnity.V30toV50.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, (DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo)null), (DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo)null), dest, oAppOption);
            // These six assignments must come after the chain, because they overwrite flags the
            // final step may have set. For example, a V20 user with IsEnableOther false ends up
            // with manual address input, scan to USB, mobile print, web browser, USB read and auth
            // device all false. With IsEnableOther true, all six are true.
            ret.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            ret.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            ret.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            ret.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            ret.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther;
            ret.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther;

            return ret;
        }

        #region 下位クラス

        #region パラメータ
        
        /// <summary>
        /// ユーザー認証設定クラスのコピー
        /// </summary>
        /// <param name="source">旧のオブジェクト</param>
        /// <param name="dest">新のオブジェクト</param>
        /// <param name="oAppOption">オプション</param>
        /// <returns>新のオブジェクト</returns>
        public static CAuthUserSetting ConvertAuthUserSetting(CAuthUserSettingOld source, ref CAuthUserSetting dest, CAppOption oAppOption)
        {
            // These null by-ref destinations are for the V23 and V30 intermediate steps. Their
            // final contents are never read; only each step's return value is used.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting destV30 = null;
            // The caller's dest and the option reach only the last step, and ret holds what that
            // step returns.
            CAuthUserSetting ret = DataConvertV711.UnityToUnity.V30toV50.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref destV23), ref destV30), ref dest, oAppOption);
            // This repeats the fan-out in ConvertItem: the one V20 IsEnableOther value is copied
            // to six V50 flags. It runs after the chain so that it takes precedence over whatever
            // the chain set.
            ret.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther;
            ret.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther;
            ret.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther;
            ret.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther;
            ret.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther;
            ret.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther;

            return ret;
        }

        /// <summary>
        /// カウンタ値 - タイプ別クラスのコピー
        /// </summary>
        /// <param name="source">旧のオブジェクト</param>
        /// <param name="dest">新のオブジェクト</param>
        /// <returns>新のオブジェクト</returns>
        public static CTypeCounter ConvertTypeCounter(CTypeCounterOld source, ref CTypeCounter dest)
        {
            // Type counters need no option and no extra step. The three steps run innermost first,
            // and the V50 result is returned as given.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter destV30 = null;
            return DataConvertV711.UnityToUnity.V30toV50.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, ref destV23), ref destV30), ref dest);
        }

        /// <summary>
        /// カウンタ値 - サイズ別クラスのコピー
        /// </summary>
        /// <param name="source">旧のオブジェクト</param>
        /// <param name="dest">新のオブジェクト</param>
        /// <returns>新のオブジェクト</returns>
        public static CSizeCounter ConvertSizeCounter(CSizeCounterOld source, ref CSizeCounter dest)
        {
            // Size counters are converted the same way as type counters, with null intermediate
            // destinations and dest passed only to the V30toV50 step.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter destV23 = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter destV30 = null;
            return DataConvertV711.UnityToUnity.V30toV50.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, ref destV23), ref destV30), ref dest);
        }

        #endregion

        #endregion
    }
}
