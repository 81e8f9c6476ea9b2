/*
 * Converts V23 device data into the V719 model. DevicetoV719 builds a fresh V719 device and copies
 * six identity fields straight across. DataDatatoV719 has no direct route and goes through V30
 * first, handing the app option and monochrome flag only to the second step.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V23toV719
{
	public class CConvertDevice
	{
		public static DRADEVIO.bt.psa.v4.DataObjectV719.CDevice DevicetoV719(DRADEVIO.bt.psa.v2.DataObjectV23.CDevice _Device)
		{
			DRADEVIO.bt.psa.v4.DataObjectV719.CDevice objReCDevice = new DRADEVIO.bt.psa.v4.DataObjectV719.CDevice();

			objReCDevice.FWVersion = _Device.FWVersion;
			objReCDevice.HostAddress = _Device.HostAddress;
			objReCDevice.MacAddress = _Device.MacAddress;
			objReCDevice.ModelName = _Device.ModelName;
			objReCDevice.SysName = _Device.SysName;
			objReCDevice.SysObjectId = _Device.SysObjectId;

			return objReCDevice;
		}

		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData DataDatatoV719(DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption ,bool IsMonochrome)
		{
			DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData objTemp30 = null;
			// The V30 intermediate exists only inside this call and is never handed back to the
			// caller.
			objTemp30 = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source);
			return bt.psa.v4.DataConvertV719.UnityToUnity.V30toV719.CConvertDevice.DataDatatoV719(objTemp30, oAppOption, IsMonochrome);
		}
	}

}
