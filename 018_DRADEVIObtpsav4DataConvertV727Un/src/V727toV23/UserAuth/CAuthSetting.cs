/*
 * Converts V727 authentication settings and Active Directory domain info to V23 by running the
 * V727→V30 converter and passing its result to the V30→V23 converter.
 */
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV23.UserAuth
{
    public class CAuthSetting
    {
        /// <summary>
        /// 認証設定をコピーする。
        /// </summary>
        /// <param name="source">ソース</param>
        /// <param name="dest">コピー先</param>
        /// <param name="IsNeedTrack">Track認証 Change操作せずバック後のデバイスに復元する</param>
        public static v2.DataObjectV23.Device.UserAuth.CAuthSetting ConvertItem(
            v4.DataObjectV727.Device.UserAuth.CAuthSetting source,
            ref v2.DataObjectV23.Device.UserAuth.CAuthSetting dest, bool IsNeedTrack)
        {
            // IsNeedTrack reaches only the V727→V30 stage. The V30→V23 stage receives the V30
            // result and the caller's dest by ref, with no tracking flag.
            v3.DataObjectV30.Device.UserAuth.CAuthSetting dest30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CAuthSetting.ConvertItem(source, ref dest30, IsNeedTrack), ref dest);
        }

        /// <summary>
        /// Active Directoryのドメイン情報を変換します。
        /// </summary>
        /// <param name="source">変換元のデータ</param>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(DataObjectV727.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // Domain info is converted in two stages with no destination argument; the V30 result
            // is the only input to the V23 step.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CAuthSetting.ConvertList(source));
        }
    }
}
