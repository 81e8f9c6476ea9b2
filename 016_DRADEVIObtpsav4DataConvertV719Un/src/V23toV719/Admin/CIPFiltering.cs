/*
 * Converts IP filtering settings and single filtering address ranges from V23 to V719 in two
 * steps. The V3 V23toV30 Admin converter produces a V30 object, and the V4 V30toV719 Admin
 * converter turns that into V719. Both methods name their types through the aliases rather than
 * the plain namespace imports.
 */
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter;

using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using V30Data = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;

using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV719.Admin
{
    using V30toV719 = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.Admin;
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
        /// <param name="dest">CIPFilteringV71.1.0</param>
        /// <returns>CIPFilteringV71.1.0</returns>
        public static V719.CIPFiltering ConvertItem(V23.CIPFiltering source, ref V719.CIPFiltering dest)
        {
            // The V30 destination is a null local. Whatever the first step assigns through ref is
            // not passed on, because the returned v30 is what the second step receives.
            V30Data.CIPFiltering v30Dest = null;
            var v30 = V30.CIPFiltering.ConvertItem(source, ref v30Dest);
            // The caller's dest is passed by ref only to this last step.
            var v71 = V30toV719.CIPFiltering.ConvertItem(v30, ref dest);
            return v71;       
        }
        #endregion

        #region ConvertList
        /// <summary>
        /// CFilteringAddressRangeCollection変換処理
        /// </summary>
        /// <param name="source">V23.CFilteringAddressRange</param>
        /// <returns>V71.CFilteringAddressRange</returns>
        public static V719.Parameter.CFilteringAddressRange ConvertList(V23.Parameter.CFilteringAddressRange source)
        {
            // A range has no destination parameter at either step, so each step's return value is
            // the only link between them.
            var v30 = V30.CIPFiltering.ConvertList(source);
            var v30toV30 = V30toV719.CIPFiltering.ConvertList(v30);
            return v30toV30;
        }
        #endregion
    }
    #endregion
}
