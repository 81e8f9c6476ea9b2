/*
 * Converts V727 IP filtering settings and address ranges to the V20 model by passing them through
 * the V727-to-V30, V30-to-V23 and V23-to-V20 converters in turn. ConvertItem handles a whole
 * filtering object, with a destination slot at each stage, and ConvertList handles one address
 * range with no destination.
 */
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V2  = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network;
using V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;
using V7XX = DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV20.Admin
{
    /// <summary>
    /// IP フィルタリング
    /// </summary>
    public class CIPFiltering
    {
        #region ConvertItem
        /// <summary>
        /// 入力元である DataObjectV7X.CIPFiltering から DataObjectV20.CIPFilteringに変換する
        /// </summary>
        /// <param name="source">入力元である DataObjectV7X.CIPFiltering</param>
        /// <param name="dest">変換後を示す DataObjectV20.CIPFiltering</param>
        /// <returns>変換した DataObjectV20.CIPFiltering</returns>
        public static V2.CIPFiltering ConvertItem(V7XX.CIPFiltering source, ref V2.CIPFiltering dest)
        {
            // These null locals are the by-ref destination slots for the middle and first stages;
            // their values afterwards are not used, because each stage's return value is fed
            // straight into the next.
            V23.CIPFiltering v2 = null;
            V30.CIPFiltering orgar = null;

            // Only dest belongs to the caller. Because it is passed on by ref, the final
            // V23-to-V20 stage may fill it or replace the caller's reference.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(
                    DataConvertV727.UnityToUnity.V727toV30.Admin.CIPFiltering.ConvertItem(source, ref orgar), ref v2), ref dest);
        }
        #endregion
        #region ConvertList
        /// <summary>
        /// 入力元である DataObjectV7X.Parameter.CFilteringAddressRange から DataObjectV20.CFilteringAddressRangeに変換する
        /// </summary>
        /// <param name="sourceList">入力元である DataObjectV7X.Parameter.CFilteringAddressRange</param>
        /// <returns>変換した DataObjectV20.CFilteringAddressRange</returns>
        public static V2.Parameter.CFilteringAddressRange ConvertList(V7XX.Parameter.CFilteringAddressRange sourceList)
        {
            // Despite its name this converts a single address range, which goes through the same
            // three stages with no destination object.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(
                    DataConvertV727.UnityToUnity.V727toV30.Admin.CIPFiltering.ConvertList(sourceList)));
        }
        #endregion
    }
}
