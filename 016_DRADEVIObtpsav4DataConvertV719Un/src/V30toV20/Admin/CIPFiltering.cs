/*
 * Converts V30 IP filtering settings and filtering address ranges down to V20 through V23.
 * ConvertItem fills the caller's dest by ref. ConvertList takes no destination and returns
 * whatever the V23-to-V20 step produces.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV20.Admin
{
	using DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject;
	using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;

	using ConvertV2 = DRADEVIO.bt.psa.v2.DataConvertV23;
	using DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30;
	using DataObjectV4 = DRADEVIO.bt.psa.v4.DataObjectV719;

	using ConvertV4 = DRADEVIO.bt.psa.v4.DataConvertV719;
	using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter;
	using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter;



    public class CIPFiltering
    {
		public static DataObjectV2.Device.AdminSetting.Network.CIPFiltering ConvertItem
			(
			DataObjectV3.Device.AdminSetting.Network.CIPFiltering source,
			ref DataObjectV2.Device.AdminSetting.Network.CIPFiltering dest
			)
		{
			// V3.0
			DataObjectV23.Device.AdminSetting.Network.CIPFiltering Temp23 = null;
            // Temp23 is null and passed by ref; the following step uses the returned object.
            Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, ref Temp23);

			// V2.0
			return ConvertV2.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(Temp23, ref dest);
		}

		/// <summary>
		/// Unlike ConvertItem, the caller supplies no target object here.
		/// </summary>
		public static DataObjectV2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList
			(
			DataObjectV3.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList
			)
		{
            // V3.0
            DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange Temp23List = null;
            // The V23 range object is fully produced before the V20 step runs, and nothing is kept
            // between calls.
            Temp23List = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList);

			// V2.0
			return ConvertV2.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(Temp23List);
		}
    }
}
