/*
 * Converts V2.3 authentication settings and Active Directory domain entries to V7.2. Each value
 * first goes through the V2.3-to-V3.0 converter, and that result is handed straight to the
 * V3.0-to-V7.2 converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV722.UserAuth
{
    public class CAuthSetting
    {
        /// <summary>認証管理設定クラスでV2.3の認証管理設定クラスからV722の認証管理設定クラスにV2.3の情報を移動する</summary>
        /// <param name="source">認証管理設定クラス(V23)</param>
        /// <param name="dest">認証管理設定クラス(V722)</param>
        /// <returns>認証管理設定クラス(V722)</returns>
        public static DataObjectV722.Device.UserAuth.CAuthSetting
            ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting source,
            ref DataObjectV722.Device.UserAuth.CAuthSetting dest,bool IsMonochrom)
        {
            // The V3.0 intermediate starts null and is passed by ref to the first step, so
            // whatever that step stores in it stays inside this method. Only the first step's
            // return value is forwarded.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting rdest = null;

            // IsMonochrom is used only in the second step. dest is passed by ref, so an object
            // assigned there reaches the caller.
            return v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CAuthSetting.ConvertItem(
                 v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, ref rdest), ref dest,IsMonochrom);

        }

        /// <summary>ユーザ認証設定クラスで配列に入っているV23の登録ドメイン情報クラスから登録ドメイン情報クラスに情報を移動する</summary>
        /// <param name="source">登録ドメイン情報クラス(V23)</param>
        /// <param name="dest">登録ドメイン情報クラス(V722)</param>
        /// <returns>登録ドメイン情報クラス(V722)</returns>
        public static DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
            ref  DataObjectV722.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {

            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo rdest = null;

            // Domain entries use the same two-hop chain as ConvertItem, with no option flag on
            // either step.
            return v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CAuthSetting.ConvertList(
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, ref rdest), ref dest);
        }

    }
}
