/*
 * Converts V23 IP filtering settings to V722 by running the V23 to V30 converter and passing its
 * result to the V30 to V722 converter.
 */
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.Admin;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV722.Admin
{
	public class CIPFiltering
	{
		/// <summary>
		/// CIPFiltering(単品)
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static DataObjectV722.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV23.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV722.Device.AdminSetting.Network.CIPFiltering dest)
		{
			// oV30 holds nothing; it serves only as the ref target of the first step, whose return
			// value feeds the second.
			DataObjectV30.Device.AdminSetting.Network.CIPFiltering oV30 = null;
			// Only the caller's dest is passed by ref to the final step, so it is the only caller
			// variable that may be replaced.
			return DataConvertV722.UnityToUnity.V30toV722.Admin.CIPFiltering.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, ref oV30), ref dest);
		}

		/// <summary>
		/// CIPFilteringAddressRange(リスト)
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static DataObjectV722.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
		{
			// The address range goes through both steps with no destination, and the V722 range is
			// returned.
			return DataConvertV722.UnityToUnity.V30toV722.Admin.CIPFiltering.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source));
		}
	}
}
