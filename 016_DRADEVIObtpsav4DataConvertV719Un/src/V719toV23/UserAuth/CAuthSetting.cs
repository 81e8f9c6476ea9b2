/*
 * Converts V719 user authentication settings and Active Directory domain information to V2.3
 * through the V3.0 format. Each method calls the V719toV30 converter and feeds its result to the
 * V30toV23 converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV23.UserAuth
{
    /// <summary>
    /// ユーザ認証設定の変換クラス
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// ユーザ認証設定情報からユーザ認証設定情報(V2.3)へ変換
        /// </summary>
        /// <param name="source">認証バージョン(V4.x)</param>
        /// <param name="dest">認証バージョン(V2.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.CAuthSetting ConvertItem(
           DataObjectV719.Device.UserAuth.CAuthSetting source,
           ref v2.DataObjectV23.Device.UserAuth.CAuthSetting dest,
           bool IsNeedTrack)
        {
            // The intermediate starts as null and is filled through ref by the first stage.
            // IsNeedTrack is given only to that stage, so it can affect only the V3.0 result.
            v3.DataObjectV30.Device.UserAuth.CAuthSetting v30 = null;
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V719toV30.UserAuth.CAuthSetting.ConvertItem(source, ref v30, IsNeedTrack), ref dest);
        }

        /// <summary>
        /// active Directory Domain情報を(V2.3)へ変換
        /// </summary>
        /// <param name="source">認証バージョン(V4.x)</param>
        public static v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(
           DataObjectV719.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo source)
        {
            // ConvertList works on a single domain-info object, converted in two stages with no
            // destination argument.
            return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V719toV30.UserAuth.CAuthSetting.ConvertList(source));
        }
    }
}
