/*
 * Converts device objects from the V23 model to the V79 model. The basic device fields are copied
 * straight into a new V79 CDevice. Device data instead goes through a V30 intermediate in two
 * conversion steps.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V23toV79
{
	public class CConvertDevice
	{
		public static CDevice DevicetoV79(DRADEVIO.bt.psa.v2.DataObjectV23.CDevice _Device)
		{
			// Only these six properties are copied, and a null _Device throws
			// NullReferenceException.
			var nReturn = new CDevice
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId
			};

			return nReturn;
		}
		
		public static CDeviceData DataDatatoV79(DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source, CAppOption oAppOption, bool IsMonochrome)
		{
			CDeviceData tmpDeviceData;
			// Only the second step receives oAppOption and IsMonochrome; the V23-to-V30 step sees
			// the source alone.
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData source2 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source);
			tmpDeviceData = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.CConvertDevice.DataDatatoV79(source2, oAppOption, IsMonochrome);
			return tmpDeviceData;

		}

	}
}
