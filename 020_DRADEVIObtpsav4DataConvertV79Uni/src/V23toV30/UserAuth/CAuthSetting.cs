/*
 * Forwards V23 to V30 conversion of authentication settings and Active Directory domain info to
 * the v3 library converter, returning V30 objects. Both methods pass the source and the by-ref
 * destination straight through and return the v3 result unchanged.
 */
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV30.UserAuth
{
    public class CAuthSetting
    {
        // 2014/09/02
        // 認証設定を変換
        public static v3.DataObjectV30.Device.UserAuth.CAuthSetting ConvertItem(v2.DataObjectV23.Device.UserAuth.CAuthSetting source,
                                                                                ref v3.DataObjectV30.Device.UserAuth.CAuthSetting dest)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, ref dest);
        }

        // 2014/09/08
        // Adユーザー認証ドメイン情報を変換
        public static v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source,
                                                                                                         ref v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Despite its list-style name, this call takes and returns a single domain-info
            // object.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, ref dest);
        }
    }
}
