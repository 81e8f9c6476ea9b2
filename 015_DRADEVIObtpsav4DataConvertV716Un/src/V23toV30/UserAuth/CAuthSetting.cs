/// <summary>
/// CAuthSetting クラスの実装ファイル
/// </summary>
namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V23toV30.UserAuth
{
    /// <summary>
    /// [ユーザー認証設定] データ変換
    /// </summary>
    public class CAuthSetting
    {
        #region パブリック メソッド
        /// <summary>
        /// [ユーザー認証設定] データ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting ConvertItem(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting dest)
        {
            // Passes the same arguments to the v3 library's V23-to-V30 user authentication
            // converter. dest is forwarded by ref, so an object assigned there reaches the caller.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, ref dest);
        }

        /// <summary>
        /// [ユーザー認証設定] 特定設定のデータ変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
            ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Converts one Active Directory domain entry the same way, by delegating unchanged. No
            // logic is added here, so null or partly filled sources behave as the v3 converter
            // handles them.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, ref dest);
        }
        #endregion
    }
}
