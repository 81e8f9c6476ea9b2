/*
 * Converts V20 user-authentication settings and Active Directory domain info to V727 by nesting
 * three converters: V20 to V23, V23 to V30, and V30 to V727. The innermost call runs first, and
 * each result becomes the source of the next call. Short aliases name the four object versions so
 * the signatures stay readable.
 */
using V20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV727.UserAuth
{
    /// <summary>
    /// V20相当の認証情報を設定を、V727相当の認証情報設定に変換
    /// </summary>
    public class CAuthSetting
    {
        /// <summary>
        /// CAuthSettingからV727相当のCAuthSettingに変換
        /// </summary>
        /// <param name="source">V20データ</param>
        /// <param name="dest">V727データ</param>
        /// <param name="IsMonochrome">対象デバイスがモノクロかどうか</param>
        /// <returns>V727相当のCAuthSetting</returns>
        public static V727.CAuthSetting ConvertItem(V20.CAuthSetting source, ref V727.CAuthSetting dest, bool IsMonochrome)
        {
            // These null locals serve as ref targets for the intermediate converters. Whatever
            // those steps store in them stays local, and only the caller's dest is handed to the
            // final V727 step.
            V23.CAuthSetting destV23 = null;
            V30.CAuthSetting destV30 = null;
            // IsMonochrome reaches only this outermost V30-to-V727 step. The V20-to-V23 and
            // V23-to-V30 steps take just a source and a dest.
            return UnityToUnity.V30toV727.UserAuth.CAuthSetting.ConvertItem
            (
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem
                (
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, ref destV23),
                    ref destV30
                ),
                ref dest,
                IsMonochrome
            );
        }

        /// <summary>
        /// CActiveDirectoryDomainInfoからV727相当のCActiveDirectoryDomainInfoに変換
        /// </summary>
        /// <param name="source">V20データ</param>
        /// <param name="dest">V727データ</param>
        /// <returns>V727相当のCActiveDirectoryDomainInfo</returns>
        public static V727.Parameter.CActiveDirectoryDomainInfo ConvertList(V20.Parameter.CActiveDirectoryDomainInfo source, ref V727.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Follows the same nesting as ConvertItem, without a monochrome flag. The V23 and V30
            // intermediates are scratch, and the method returns whatever the V727 ConvertList
            // returns.
            V23.Parameter.CActiveDirectoryDomainInfo destV23 = null;
            V30.Parameter.CActiveDirectoryDomainInfo destV30 = null;
            return UnityToUnity.V30toV727.UserAuth.CAuthSetting.ConvertList
            (
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList
                (
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, ref destV23),
                    ref destV30
                ),
                ref dest
            );
        }
    }
}
