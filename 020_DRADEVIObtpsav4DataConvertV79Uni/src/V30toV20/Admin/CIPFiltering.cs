/*
 * Converts V30 IP address filtering settings and their address range data to V20. Each method
 * first converts to V23, then from V23 to V20, and returns the second converter's result.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV20.Admin
{
	public class CIPFiltering
	{
		/// <summary>
		/// IPｱﾄﾞﾚｽ制限
		/// </summary>
		public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
		{
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering source2 = null;
            // The returned V23 object replaces source2 and feeds the V23-to-V20 step. dest goes by
            // ref so that step can assign the caller's variable.
            source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, ref source2);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(source2, ref dest);
		}

		/// <summary>
		/// IPｱﾄﾞﾚｽ制限
		/// </summary>
		public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
		{
			// No dest is involved here; the V20 range returned by the second step is the result.
			DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange list2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList);

			return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(list2);
		}


	}
}
