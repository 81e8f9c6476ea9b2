/*
 * Forwards V23-to-V30 conversion of user-authentication settings and of Active Directory domain
 * info to the V3 V23toV30 UserAuth CAuthSetting converter, adding no rules of its own.
 */
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV30.UserAuth
{
    //====================================================================
    //クラス機能 ：スクリプト化ツール 用の変換クラス
    //作成者     ：--------
    //作成日     ：--------
    //====================================================================

    #region CAuthSetting

    /// <summary>
    /// スクリプト化ツール 用の変換クラス
    /// </summary>
    public class CAuthSetting
    {
        #region ConvertItem
        /// <summary>
        /// Item変換処理
        /// </summary>
        /// <param name="source">V23.CAuthSetting系</param>
        /// <param name="dest">V30.CAuthSetting系</param>
        /// <returns>V30.CAuthSetting系</returns>
        public static V30Data.Device.UserAuth.CAuthSetting ConvertItem(V23.CAuthSetting source, ref V30Data.Device.UserAuth.CAuthSetting dest)
        {
            // dest is passed by ref, so any object the V3 converter places there reaches the
            // caller. No monochrome flag takes part at this version step.
            return V30.CAuthSetting.ConvertItem(source, ref dest);
        }
        #endregion

        #region ConvertList
        /// <summary>
        /// 変換処理(CActiveDirectoryDomainInfo)
        /// </summary>
        /// <param name="source">V23.CActiveDirectoryDomainInfo系</param>
        /// <param name="dest">V30.CActiveDirectoryDomainInfo系</param>
        public static V30Data.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo ConvertList(V23.Parameter.CActiveDirectoryDomainInfo source, ref V30Data.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // The domain info is converted on its own, through the same by-ref forwarding of dest.
            return V30.CAuthSetting.ConvertList(source, ref dest);
        }
        #endregion

    }
    #endregion
}
