/*
 * Converts V23 IP filtering settings and address ranges to V77 by running the V23-to-V30 converter
 * and handing its result to the V30-to-V77 converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV77.Admin
{
	public class CIPFiltering
	{
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering dest)
		{
			// This null V30 local only fills the first stage's ref parameter; the caller's dest
			// goes to the second stage alone.
			psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering cipfiltering = null;
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, ref cipfiltering), ref dest);
		}
		/// <summary>
		/// Neither stage takes a dest here, so the returned range is produced entirely by the two
		/// converters.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
		{
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source));
		}
	}
}
