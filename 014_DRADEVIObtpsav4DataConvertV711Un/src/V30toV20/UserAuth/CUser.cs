/*
 * Converts multi-user authentication user data from V30 down to V20 by way of V23. The V30toV23
 * CUser converter runs first, and its result is passed directly into the V23toV20 CUser converter.
 * This covers user collections, single users, user settings, per-type counters and per-paper-size
 * counters. None of these methods takes processing options, so everything passes through both hops
 * unfiltered by any option here. Each call stands alone, and no state is shared.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV20.UserAuth
{
    /// <summary>
    /// Static converter with no fields; each method works only on its arguments.
    /// </summary>
    public class CUser
    {
        /// <summary>
        /// V3.xのコレクションからの変換
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection CreateCollection(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList)
        {

            // The inner V30toV23 call runs first; the V23 collection it returns is converted into
            // a new V20 collection.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList));
        }

        /// <summary>
        /// V3.xのコレクションの複製
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <param name="destList">出力コレクション</param>
        /// <param name="intStartIndex">出力先コレクション開始位置</param>
        /// <returns>結果</returns>
        public static int MoveCollection(
                            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection sourceList,
                            ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection destList,
                            int intStartIndex)
        {
            // A new V23 collection is built from sourceList, and the V23toV20 MoveCollection
            // writes it into destList from intStartIndex; its int result is returned unchanged.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(
                                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList),
                                ref destList,
                                intStartIndex);
        }

        /// <summary>
        /// マルチユーザー対応認証機能ユーザーをV2.0の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能ユーザー情報クラス(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能ユーザー情報クラス(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo dest)
        {

            // A literal null is passed as the first hop's destination, so it has no existing V23
            // user to fill; dest is passed by value, so a replacement V20 user reaches the caller
            // only through the return value.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, null)
                        , dest);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 詳細設定項目(ユーザー)をV2.0の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 詳細設定項目(ユーザー)(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 詳細設定項目(ユーザー)(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting dest)
        {

            // Null V23 slot required by the ref parameter of the first hop; the user setting
            // carried forward is that hop's return value.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting sourceWork = null;

            // dest is ref here, unlike in ConvertItem, so the V23toV20 converter can set the
            // caller's variable directly.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, ref sourceWork), ref dest);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 カウンタ(種類別)をV2.0の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 カウンタ(種類別)(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 カウンタ(種類別)(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter dest)
        {

            // Null V23 slot for the ref parameter of the first hop in the per-type counter chain.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter sourceWork = null;

            // The V23 counter returned by the first hop goes straight to the V23toV20 step,
            // together with the caller's ref dest.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, ref sourceWork), ref dest);
        }

        /// <summary>
        /// マルチユーザー対応認証機能 カウンタ(用紙サイズ別)をV2.0の構造に変換する
        /// </summary>
        /// <param name="source">マルチユーザー対応認証機能 カウンタ(用紙サイズ別)(入力)</param>
        /// <param name="dest">マルチユーザー対応認証機能 カウンタ(用紙サイズ別)(出力)</param>
        /// <returns>結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter dest)
        {

            // Null V23 slot for the ref parameter of the first hop in the per-paper-size counter
            // chain.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter sourceWork = null;

            // As with the per-type counters, the caller's ref dest reaches only the V23toV20 step,
            // whose result is returned.
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, ref sourceWork), ref dest);
        }
    }
}
