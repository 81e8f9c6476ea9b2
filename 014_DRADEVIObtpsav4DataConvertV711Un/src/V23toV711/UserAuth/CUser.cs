/*
 * Converts multi-user authentication user data from V23 to V711: user collections, single users,
 * user settings, per-type counters and per-paper-size counters. It does this by chaining the
 * V23toV30 CUser converter into the V30toV711 CUser converter. The options object goes only to the
 * second hop, and only in the collection, user and user-setting conversions; the counter
 * conversions take no options. The methods are static and share no state, so they can be called in
 * any order.
 */
using ConvertV711 = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V23toV711.UserAuth
{
    /// <summary>
    /// マルチユーザー認証機能Ver7.11 変換クラス
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// V2.x のコレクションからの変換
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <param name="oAppOption">処理区分（トランザクション情報取得カウンタ情報取得の要否）</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            // The first hop receives no options, so oAppOption can affect the result only through
            // the V30toV711 CreateCollection.
            return ConvertV711.UserAuth.CUser.CreateCollection(
                        DataConvertV30.UserAuth.CUser.CreateCollection(sourceList), oAppOption);
        }

        /// <summary>
        /// Device,V2.x のコレクションの複製
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <param name="destList">出力コレクション</param>
        /// <param name="intStartIndex">出力先コレクション開始位置</param>
        /// <param name="oAppOption">処理区分（トランザクション情報取得カウンタ情報取得の要否）</param>
        /// <returns>結果</returns>
        public static int MoveCollection(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfoCollection destList, int intStartIndex, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // As in CreateCollection, a new V30 collection is built from sourceList, and the
            // V30toV711 MoveCollection writes into destList from intStartIndex, using the options;
            // its int result is passed back unchanged.
            return ConvertV711.UserAuth.CUser.MoveCollection(
                        DataConvertV30.UserAuth.CUser.CreateCollection(sourceList), ref destList, intStartIndex, oAppOption);
        }

        /// <summary>
        /// マルチユーザー対応認証機能ユーザーをV7.11の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能ユーザー情報クラス(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能ユーザー情報クラス(出力)</param>
        /// <param name="oAppOption">処理区分（トランザクション情報取得カウンタ情報取得の要否）</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CUserInfo dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Passed by value as null; the V30 user returned by the first hop is what the second
            // hop converts, together with dest and the options.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo sourceWork = null;

            // dest is not a ref parameter, so a replacement V711 user created by the second hop
            // reaches the caller only through this return value.
            return ConvertV711.UserAuth.CUser.ConvertItem(
                        DataConvertV30.UserAuth.CUser.ConvertItem(source, sourceWork)
                        , dest, oAppOption);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 詳細設定項目（ユーザー）をV7.11の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 詳細設定項目（ユーザー）(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 詳細設定項目（ユーザー）(出力)</param>
        /// <param name="oAppOption">処理区分（トランザクション情報取得カウンタ情報取得の要否）</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CAuthUserSetting dest, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // Null V30 slot required by the ref parameter of the first hop; it is not read
            // afterwards.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting sourceWork = null;

            // Here dest is ref, unlike in ConvertItem, so the V30toV711 converter can set the
            // caller's variable; the options again reach only this second hop.
            return ConvertV711.UserAuth.CUser.ConvertAuthUserSetting(DataConvertV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref sourceWork), ref dest, oAppOption);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 カウンタ(種類別)をV7.11の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 カウンタ(種類別)(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 カウンタ(種類別)(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Null V30 slot for the ref parameter of the first hop; the counter chain takes no
            // options.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _source = null;

            // The V30 counter returned by the first hop goes straight into the V30toV711 step,
            // together with the caller's ref dest.
            return ConvertV711.UserAuth.CUser.ConvertTypeCounter(DataConvertV30.UserAuth.CUser.ConvertTypeCounter(source, ref _source), ref dest);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 カウンタ(用紙サイズ別)をV7.11の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 カウンタ(用紙サイズ別)(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 カウンタ(用紙サイズ別)(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Same pattern for the per-paper-size counters: a null V30 slot passed by ref, then
            // the returned V30 object is forwarded.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _source = null;

            return ConvertV711.UserAuth.CUser.ConvertSizeCounter(DataConvertV30.UserAuth.CUser.ConvertSizeCounter(source, ref _source), ref dest);
        }
    }
}
