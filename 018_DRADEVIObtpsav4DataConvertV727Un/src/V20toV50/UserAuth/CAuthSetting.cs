/*
 * Converts authentication settings and Active Directory domain info from the V20 model to the V50
 * model by chaining per-version converters rather than mapping fields here. Each method runs the
 * V20-to-V23 converter, feeds its result to V23-to-V30, and feeds that result to V30-to-V50,
 * returning what the last stage returns.
 */
using V2 = DRADEVIO.bt.psa.v2;
using V3 = DRADEVIO.bt.psa.v3;
using V20 = DRADEVIO.bt.psa.v2.DataObject;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using V30 = DRADEVIO.bt.psa.v4.DataObjectV50;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV50.UserAuth
{
    /// <summary>
    /// 認証設定情報変換クラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// 認証設定情報項目変換
        /// </summary>
        /// <param name="source">コピー元</param>
        /// <param name="dest">コピー先</param>
        /// <returns>取得データ</returns>
        public static V30.Device.UserAuth.CAuthSetting ConvertItem(V20.Device.UserAuth.CAuthSetting source, ref V30.Device.UserAuth.CAuthSetting dest)
        {
            // Intermediate targets start as null and are passed by ref to their own stage; only
            // the values the stages return flow onward, and these locals are not read again.
            V23.Device.UserAuth.CAuthSetting v23 = null;
            V3.DataObjectV30.Device.UserAuth.CAuthSetting v30 = null;
            return V30toV50.UserAuth.CAuthSetting.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref v23), ref v30), ref dest);
        }

        /// <summary>
        /// Active Directoryドメイン情報List変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先</returns>
        public static V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(V20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source, ref V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo v23 = null;
            V3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo v30 = null;
            // Same three-stage chain as ConvertItem, applied to the domain info; the caller's dest
            // is handed only to the V30-to-V50 stage.
            return V30toV50.UserAuth.CAuthSetting.ConvertList(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref v23), ref v30), ref dest);
        }
    }
}
