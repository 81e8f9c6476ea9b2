/*
 * Converts V20 device objects to their V77 form. DevicetoV77 copies identity fields directly,
 * while DataDatatoV77 routes device data through the V23 and V30 converters before the final
 * V30-to-V77 step.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using CDeviceData = DRADEVIO.bt.psa.v4.DataObjectV77.Device.CDeviceData;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV77
{
	public class CConvertDevice
	{
		public static DRADEVIO.bt.psa.v4.DataObjectV77.CDevice DevicetoV77(DRADEVIO.bt.psa.v2.DataObject.CDevice _Device)
		{
			// Only these five properties are carried over; every other property of the new V77
			// object keeps whatever value its construction gives it.
			return new DRADEVIO.bt.psa.v4.DataObjectV77.CDevice
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName
			};
		}
		public static CDeviceData DataDatatoV77(DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData source, CAppOption oAppOption, bool IsMonochrome)
		{
			new psa.v3.DataObjectV30.Device.CDeviceData();
			// The V20 data is converted to V23 first and then to V30, and that V30 result is the
			// only input to the last stage.
			psa.v3.DataObjectV30.Device.CDeviceData cdeviceData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source));
			// The application options and the monochrome flag are seen only by this final stage,
			// not by the two earlier ones.
			return DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.CConvertDevice.DataDatatoV77(cdeviceData, oAppOption, IsMonochrome);
		}
	}
}
