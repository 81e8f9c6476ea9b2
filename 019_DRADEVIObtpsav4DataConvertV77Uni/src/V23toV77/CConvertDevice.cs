/*
 * Turns V23 device data into V77 form. DevicetoV77 maps six identity fields directly onto a new
 * V77 CDevice. DataDatatoV77 maps nothing itself: it runs the V23toV30 device converter and hands
 * the V30 result to the V30toV77 converter, and only that second converter receives the app option
 * and monochrome flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V23toV77
{
	using V30 = DRADEVIO.bt.psa.v3;
	using V20 = DRADEVIO.bt.psa.v2;
	using V77 = DRADEVIO.bt.psa.v4;
	using V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;

	using DRADEVIO.bt.psa.v2.DataObjectV23;
	using DRADEVIO.bt.psa.v2.DataObjectV23.Device;
	using DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30;
	using DRADEVIO.bt.psa.v3.DataObjectV30.Device;
	using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77;
	using DRADEVIO.bt.psa.v4.DataObjectV77;
	using DRADEVIO.bt.psa.v4.DataObjectV77.Device;

	using CDeviceData = DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData;

	/// <summary>
	/// CDeviceのV23toV77変換クラス
	/// </summary>
	public class CConvertDevice
	{
		/// <summary>
		/// V23からV77へ変換
		/// </summary>
		/// <returns>変換後のデータ</returns>
		public static V77.DataObjectV77.CDevice DevicetoV77(DRADEVIO.bt.psa.v2.DataObjectV23.CDevice _Device)
		{
			// Each call builds a new target, so a null _Device throws on the first field read
			// below.
			V77.DataObjectV77.CDevice _Device_V77 = new V77.DataObjectV77.CDevice();
			_Device_V77.FWVersion = _Device.FWVersion;
			_Device_V77.HostAddress = _Device.HostAddress;
			_Device_V77.MacAddress = _Device.MacAddress;
			_Device_V77.ModelName = _Device.ModelName;
			_Device_V77.SysName = _Device.SysName;
			_Device_V77.SysObjectId = _Device.SysObjectId;

			// Any V77 field other than these six keeps the default that the CDevice constructor
			// gives it.
			return _Device_V77;
		}

		/// <summary>
		/// V23toV77に変換
		/// </summary>
		/// <param name="source">変換元のデータ</param>
		/// <returns>変換後のデータ</returns>
		public static V77.DataObjectV77.Device.CDeviceData DataDatatoV77(
		  DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData source,
			DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption,
		  bool IsMonochrome)
		{
			V30.DataObjectV30.Device.CDeviceData wCData = new CDeviceData();
			// V30 is the pivot format here: source goes through V23toV30 first, and only that
			// result reaches V30toV77.
			return V30toV77.CConvertDevice.DataDatatoV77(V23toV30.CConvertDevice.DataDataToV30(source), oAppOption, IsMonochrome);
		}
	}
}
