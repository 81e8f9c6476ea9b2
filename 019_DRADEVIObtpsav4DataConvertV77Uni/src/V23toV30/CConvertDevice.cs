/*
 * Forwards V23 device and device-data objects to the DataConvertV30 converters and returns their
 * V30 results unchanged; the V20-to-V77 device path calls that same DataDataToV30 directly.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV30
{
	public class CConvertDevice
	{
		public static DRADEVIO.bt.psa.v3.DataObjectV30.CDevice DeviceToV30(DRADEVIO.bt.psa.v2.DataObjectV23.CDevice _Device)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device);
		}
		public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData DataDataToV30(DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source)
		{
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source);
		}
	}
}
