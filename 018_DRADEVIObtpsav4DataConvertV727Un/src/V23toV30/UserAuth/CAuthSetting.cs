/*
 * Forwards V23-to-V30 conversion of user-authentication settings and Active Directory domain info
 * to the same-named v3 DataConvertV30 methods. Source and the ref dest pass through unchanged.
 */
using Source = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using Dest = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV30.UserAuth
{
    /// <summary>
    /// V23相当の認証情報を設定を、V30相当の認証情報設定に変換
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// CAuthSettingからV30相当のCAuthSettingに変換
        /// </summary>
        /// <param name="source">V23データ</param>
        /// <param name="dest">V30データ</param>
        /// <returns>V30相当のCAuthSetting</returns>
        public static Dest.CAuthSetting ConvertItem(Source.CAuthSetting source, ref Dest.CAuthSetting dest)
        {
            // The V20-to-V727 CAuthSetting chain calls the v3 converter directly, so this wrapper
            // is not on that path.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, ref dest);
        }

        /// <summary>
        /// CActiveDirectoryDomainInfoからV30相当のCActiveDirectoryDomainInfoに変換
        /// </summary>
        /// <param name="source">V23データ</param>
        /// <param name="dest">V30データ</param>
        /// <returns>V30相当のCActiveDirectoryDomainInfo</returns>
        public static Dest.Parameter.CActiveDirectoryDomainInfo ConvertList(Source.Parameter.CActiveDirectoryDomainInfo source, ref Dest.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Despite the name ConvertList, this converts a single domain info object, as the
            // signature shows.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, ref dest);
        }
    }
}
