/*
 * Provides V23-to-V30 IP filtering conversion in the V4 namespace by delegating to the V3 V23toV30
 * Admin CIPFiltering converter. Neither method adds logic of its own: arguments go in as given and
 * the V3 result is returned.
 */
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV30.Admin
{
    //====================================================================
    //クラス機能 ：スクリプト化ツール 用の変換クラス
    //作成者     ：--------
    //作成日     ：--------
    //====================================================================

    #region CIPFiltering

    /// <summary>
    /// スクリプト化ツール 用の変換クラス
    /// </summary>
    public class CIPFiltering
    {
        #region ConvertItem

        /// <summary>
        /// CIPFilterring Item 変換処理
        /// </summary>
        /// <param name="source">CIPFilteringV23.1.0</param>
        /// <param name="dest">CIPFilteringV30.1.0</param>
        /// <returns>CIPFilteringV30.1.0</returns>
        public static V30Data.Device.AdminSetting.Network.CIPFiltering ConvertItem(V23.CIPFiltering source, ref V30Data.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // dest goes by ref, so whatever object the V3 converter leaves there becomes the
            // caller's reference too.
            return V30.CIPFiltering.ConvertItem(source, ref dest);
        }
        #endregion

        #region ConvertList
        /// <summary>
        /// CFilteringAddressRangeCollection変換処理
        /// </summary>
        /// <param name="source">V23.CFilteringAddressRange</param>
        /// <returns>V30.CFilteringAddressRange</returns>
        public static V30Data.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(V23.Parameter.CFilteringAddressRange source)
        {
            // This takes a single address range and returns the V3 converter's V30 range. There is
            // no destination parameter, so the return value is all the caller gets.
            return V30.CIPFiltering.ConvertList(source);
        }
        #endregion
    }
    #endregion
}
