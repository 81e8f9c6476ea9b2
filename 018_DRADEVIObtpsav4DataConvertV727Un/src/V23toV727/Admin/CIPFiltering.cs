/*
 * Converts V23 IP filtering settings and filtering address ranges to V727. The v3 DataConvertV30
 * V23-to-V30 conversion runs first. Its V30 result is passed straight into this assembly's
 * V30toV727 CIPFiltering.
 */
using Source = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using Dest = DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV727.Admin
{
    public class CIPFiltering
    {
        /// <summary>
        /// CIPFilteringをV23からV727へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.CIPFiltering ConvertItem(Source.CIPFiltering source, ref Dest.CIPFiltering dest)
        {
            // A local ref target for the V23-to-V30 step. It starts null, and its contents never
            // leave this method.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering destV30 = null;
            return UnityToUnity.V30toV727.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, ref destV30), ref dest);
        }

        /// <summary>
        /// CFilteringAddressRangeをV23からV727へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.Parameter.CFilteringAddressRange ConvertList(CFilteringAddressRange source)
        {
            // No intermediate local is needed, because both ConvertList steps return their result
            // without a ref dest.
            return UnityToUnity.V30toV727.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source));
        }
    }
}
