/// <summary>
/// CUser クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV30.UserAuth
{
    /// <summary>
    /// [ユーザー] データ変換
    /// </summary>
    public class CUser
    {
        #region パブリック メソッド
        /// <summary>
        /// 新規コレクション作成処理
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <returns>作成したコレクション</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection CreateCollection(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList)
        {
            // Every method forwards its arguments unchanged to the same-named method of the v3
            // library's V23-to-V30 CUser converter and returns that result. Behaviour on null or
            // empty user collections is therefore decided there.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList);
        }

        /// <summary>
        /// コレクション移動処理
        /// </summary>
        /// <param name="sourceList">コピー元</param>
        /// <param name="destList">コピー先</param>
        /// <param name="intStartIndex">開始位置</param>
        /// <returns>処理結果</returns>
        public static int MoveCollection(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection sourceList,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection destList,
            int intStartIndex)
        {
            // The ref destList lets the v3 converter swap the caller's collection for another.
            // intStartIndex goes in untouched, and the int result comes back untouched.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, ref destList, intStartIndex);
        }

        /// <summary>
        /// [ユーザー] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo ConvertItem(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo source,
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo dest)
        {
            // dest is a plain parameter here, not ref. The converter may fill the CUserInfo passed
            // in, but the caller's variable keeps pointing at the same object, so the converted
            // result is the return value.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest);
        }

        /// <summary>
        /// [認証ユーザー設定] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting dest)
        {
            // Authentication user settings are converted separately from the user entry, with dest
            // by ref. The v3 converter can therefore assign a new setting object that reaches the
            // caller.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, ref dest);
        }

        /// <summary>
        /// [種類別カウンター] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            // Per-user type counters use the same V23 and V30 types as the CTrack counters and the
            // same ref dest pattern, but they go through the CUser converter rather than CTrack's.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, ref dest);
        }

        /// <summary>
        /// [サイズ別カウンター] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            // Size counters likewise share their types with CTrack but are forwarded to the CUser
            // converter. Any difference between the two paths lies inside the v3 library.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, ref dest);
        }
        #endregion
    }
}
