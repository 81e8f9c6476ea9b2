/*
 * Forwards V23-to-V30 conversion of IP filtering settings, and of single filtering address ranges,
 * to the same-named methods of the v3 DataConvertV30 converter. It adds no logic of its own.
 */
using Source = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using Dest = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V23toV30.Admin
{
    public class CIPFiltering
    {
        /// <summary>
        /// CIPFilteringをV23からV30へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.CIPFiltering ConvertItem(Source.CIPFiltering source, ref Dest.CIPFiltering dest)
        {
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, ref dest);
        }

        /// <summary>
        /// CFilteringAddressRangeをV23からV30へ変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <returns>変換後データ</returns>
        public static Dest.Parameter.CFilteringAddressRange ConvertList(CFilteringAddressRange source)
        {
            // Unlike ConvertItem, this takes no dest. The unaliased range type resolves to the V23
            // Parameter namespace imported above, and the returned V30 object is the only result.
            return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source);
        }
    }
}
