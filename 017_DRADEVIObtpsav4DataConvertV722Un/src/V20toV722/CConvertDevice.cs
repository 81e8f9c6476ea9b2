/*
 * Converts V20 device records to the V722 layout. The device header is copied field by field in a
 * single step. Device data instead passes through three converters in turn, V20 to V23, V23 to V30
 * and V30 to V722, each taking the previous one's result.
 */
using System;
using DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30;
using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V20toV722
{
	public class CConvertDevice
	{
		/// <summary>
		/// V20からV722へ変換
		/// </summary>
		/// <param name="_Device">変換前デバイス情報</param>
		/// <returns>変換後デバイス情報</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.CDevice
					 DevicetoV722(DRADEVIO.bt.psa.v2.DataObject.CDevice _Device)
		{
			// Only these five members are copied, so any other member of the V722 object keeps the
			// value its constructor gives it.
			return new DRADEVIO.bt.psa.v4.DataObjectV722.CDevice
						{
							FWVersion	= _Device.FWVersion,
							HostAddress	= _Device.HostAddress,
							MacAddress	= _Device.MacAddress,
							ModelName	= _Device.ModelName,
							SysName		= _Device.SysName
						};
		}

		/// <summary>
		/// V20からV722へ変換
		/// </summary>
		/// <param name="source">変換前デバイスデータ情報</param>
		/// <param name="oAppOption">アプリケーション固有情報</param>
		/// <param name="IsMonochrome">単色か？</param>
		/// <returns>変換後デバイスデータ情報</returns>
		public static DRADEVIO.bt.psa.v4.DataObjectV722.Device.CDeviceData
					DataDatatoV722(DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData source
									, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, Boolean IsMonochrome)
		{
			// Read inside out: the V23 step runs first, and the application options and
			// IsMonochrome reach only the final V30 to V722 step.
			return DataConvertV722.UnityToUnity.V30toV722.CConvertDevice.DataDatatoV722(
				DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(
				DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
				, oAppOption, IsMonochrome);
		}
	}
}
