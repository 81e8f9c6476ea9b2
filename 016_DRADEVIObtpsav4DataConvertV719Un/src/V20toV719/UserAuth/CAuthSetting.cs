/*
 * Converts user-authentication settings and Active Directory domain info from V20 to V719 by
 * chaining three converters: V20 to V23, V23 to V30, then V30 to V719. Each step's returned object
 * is handed to the next. The intermediate destinations are local variables, and only the caller's
 * dest is passed by ref, to the final step, so only that reference can be replaced for the caller.
 */
using V20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth;
using V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth;
using V23Data = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV719.UserAuth
{
    using V30toV719 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.UserAuth;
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
        /// <param name="source">V20.CAuthSetting系</param>
        /// <param name="dest">V719.CAuthSetting系</param>
        /// <returns>V719.CAuthSetting系</returns>
        public static V719.CAuthSetting ConvertItem(V20.CAuthSetting source, ref V719.CAuthSetting dest, bool IsMonochrome)
        {
            // Both intermediate destinations start as null and stay local. Whatever the earlier
            // converters assign to them through ref is not used afterwards, because the returned
            // objects are what feed the next step. Despite its name, v20 holds the V23 type.
            V23Data.CAuthSetting v20 = null;
            V30Data.CAuthSetting v30 = null;
            var v23 = V23.CAuthSetting.ConvertItem(source, ref v20);
            var v71 = V30.CAuthSetting.ConvertItem(v23, ref v30);
            // IsMonochrome reaches only this final V30-to-V719 step. dest is forwarded by ref, so
            // the caller sees any object the V30toV719 converter assigns to it.
            var v719 = V30toV719.CAuthSetting.ConvertItem(v71, ref dest, IsMonochrome);
            return v719;
        }
        #endregion
        #region ConvertList
        /// <summary>
        /// 変換処理(CActiveDirectoryDomainInfo)
        /// </summary>
        /// <param name="source">V20.CActiveDirectoryDomainInfo系</param>
        /// <param name="dest">V719.CActiveDirectoryDomainInfo系</param>
        public static V719.Parameter.CActiveDirectoryDomainInfo ConvertList(V20.Parameter.CActiveDirectoryDomainInfo source, ref V719.Parameter.CActiveDirectoryDomainInfo dest)
        {
            // Same pattern as ConvertItem: two null locals serve as by-ref destinations for the
            // first two steps.
            V23Data.Parameter.CActiveDirectoryDomainInfo v20 = null;
            V30Data.Parameter.CActiveDirectoryDomainInfo v30 = null;
            var v23 = V23.CAuthSetting.ConvertList(source, ref v20);
            var v71 = V30.CAuthSetting.ConvertList(v23, ref v30);
            // Unlike ConvertItem, this chain takes no IsMonochrome flag. The value returned is the
            // V719 domain info produced by the last step.
            var v71toV30 = V30toV719.CAuthSetting.ConvertList(v71, ref dest);
            return v71toV30;
        }
        #endregion
    }
    #endregion
}
