/*
 * Converts IP filtering settings and single filtering address ranges from the V20 model to the
 * V727 model. Neither method maps fields itself. Each passes the data through the same-named
 * V20-to-V23, V23-to-V30 and V30-to-V727 converters, innermost first, and returns what the final
 * stage returns.
 */
using V2 = DRADEVIO.bt.psa.v2;
using V3 = DRADEVIO.bt.psa.v3;
using V20 = DRADEVIO.bt.psa.v2.DataObject;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using V30 = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV727.Admin
{
    /// <summary>
    /// IPフィルタリング情報変換クラス
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// IPフィルタリング情報項目変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先</returns>
        public static V30.Device.AdminSetting.Network.CIPFiltering
            ConvertItem(V20.Device.AdminSetting.Network.CIPFiltering source,
                        ref V30.Device.AdminSetting.Network.CIPFiltering dest)
        {            
            // Handed as null by ref to their stages; only the returned intermediates are used, and
            // dest reaches only the V727 stage.
            V23.Device.AdminSetting.Network.CIPFiltering v23 = null;
            V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering v30 = null;
            return V30toV727.Admin.CIPFiltering.ConvertItem(
                V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(
                V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ref v23), 
                ref v30), ref dest);
        }

        /// <summary>
        /// IPアドレスレンジ情報項目変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換先</returns>
        public static V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange 
            ConvertList(V20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // No stage takes a target here: each stage's return value is simply the next stage's
            // input.
            return V30toV727.Admin.CIPFiltering.ConvertList(
                V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(
                V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)));
        }
    }
}
