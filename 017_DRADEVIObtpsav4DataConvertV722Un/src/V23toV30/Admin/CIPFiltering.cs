/*
 * Exposes the V23 to V30 IP filtering conversions by forwarding each call to the same-named method
 * of the DataConvertV30 Admin CIPFiltering converter and returning its result unchanged.
 */
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV30.Admin
{
	/// <summary>
	/// CIPFiltering
	/// </summary>
	public class CIPFiltering
	{
		/// <summary>
		/// CIPFiltering(単品)
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DataObjectV30.Device.AdminSetting.Network.CIPFiltering
								ConvertItem(DataObjectV23.Device.AdminSetting.Network.CIPFiltering source
											, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering dest)
		{
			// dest travels by ref, so the converter may assign a new object to the caller's
			// variable.
			return DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source,ref dest);
		}

		/// <summary>
		/// CIPFilteringAddressRange(リスト)
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
								ConvertList(DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
		{
			// This method takes no destination, so the converted address range comes back only as
			// the return value.
			return DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source);
		}
	}
}
