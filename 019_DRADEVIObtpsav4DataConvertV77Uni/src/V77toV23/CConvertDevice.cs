/*
 * Converts device objects from V77 to V23. DeviceToV23 copies six identity fields into a new
 * object. DataDataToV23 routes the whole device-data tree through the V30 model, going from V77 to
 * V30 and then from V30 to V23.
 */
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v2.DataObjectV23;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV23
{
	/// <summary>
	/// デバイス系のクラスをV77からV23へ変換するコンバート処理
	/// </summary>
	public class CConvertDevice
	{
		/// <summary>
		/// デバイス情報
		/// </summary>
		/// <param name="_Device"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v2.DataObjectV23.CDevice DeviceToV23(DRADEVIO.bt.psa.v4.DataObjectV77.CDevice _Device)
		{
			// Each call creates a new V23 object; a null _Device throws at the first copy.
			DRADEVIO.bt.psa.v2.DataObjectV23.CDevice dest = new DRADEVIO.bt.psa.v2.DataObjectV23.CDevice();

			dest.FWVersion = _Device.FWVersion;
			dest.HostAddress = _Device.HostAddress;
			dest.MacAddress = _Device.MacAddress;
			dest.ModelName = _Device.ModelName;
			dest.SysName = _Device.SysName;
			dest.SysObjectId = _Device.SysObjectId;
			return dest;
		}

		/// <summary>
		/// デバイスデータ情報
		/// </summary>
		/// <param name="source"></param>
		/// <param name="oAppOption"></param>
		/// <returns></returns>
		public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData DataDataToV23(DRADEVIO.bt.psa.v4.DataObjectV77.Device.CDeviceData source, CAppOption oAppOption)
		{
			// Only the V77-to-V30 step uses the app option; the V30-to-V23 step receives just the
			// V30 data.
			return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(
				V77toV30.CConvertDevice.DataDataToV30(source, oAppOption));
		}
	}
}
