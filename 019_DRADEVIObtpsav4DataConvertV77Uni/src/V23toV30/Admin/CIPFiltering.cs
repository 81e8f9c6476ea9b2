/*
 * Passes V23 IP filtering settings and address ranges unchanged to the DataConvertV30 converters
 * and returns their V30 results.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV30.Admin
{
	public class CIPFiltering
	{
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering dest)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, ref dest);
		}
		/// <summary>
		/// Unlike ConvertItem, this method takes no dest, so the V30 converter alone decides which
		/// object is returned.
		/// </summary>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source);
		}
	}
}
