/*
 * Forwards V40-to-V32 IP filtering conversion, both for the whole setting and for one filtering
 * address range, to CIPFiltering in the DataConvertV40 V40toV32.Admin namespace.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV32.Admin
{
    using V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network;
    using V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network;
    using V40Conv = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32;

    /// <summary>
    /// V40:V3.2 設置：IPFilteringクラス変換
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// dest is passed through by ref, so the forwarded method may put a new object into the
        /// caller's variable as well as returning it.
        /// </summary>
        public static V32.CIPFiltering ConvertItem(V40.CIPFiltering source, ref V32.CIPFiltering dest)
        {
            return V40Conv.Admin.CIPFiltering.ConvertItem(source, ref dest);
        }

        public static V32.Parameter.CFilteringAddressRange ConvertList(V40.Parameter.CFilteringAddressRange sourceList)
        {
            return V40Conv.Admin.CIPFiltering.ConvertList(sourceList);
        }
    }
}
