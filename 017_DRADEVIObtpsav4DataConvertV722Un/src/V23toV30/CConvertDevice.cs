/*
 * Exposes V23 to V30 device conversion for this assembly. One method converts the device header
 * and the other the device data, and each forwards to the same-named method of the DataConvertV30
 * CConvertDevice converter.
 */
using DRADEVIO.bt.psa.v4.DataObjectV722;
using DRADEVIO.bt.psa.v3.DataObjectV30;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent;

using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Address;
using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V23toV30
{
	public class CConvertDevice
	{
		/// <summary>
		/// V23〜V30へ変換
		/// </summary>
		/// <param name="_Device"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.CDevice DeviceToV30(DRADEVIO.bt.psa.v2.DataObjectV23.CDevice _Device)
		{

			// The V23 device object is passed on unchanged and the V30 result is returned as is.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device);
		}

		/// <summary>
		/// V23〜V30へ変換
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData DataDataToV30(DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source)
		{
			// The V30 result has the type the V30 to V722 device data step takes, as the V20 to
			// V722 chain shows by feeding this same converter's output into it.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source);
		}
	}
}
