/*
 * Builds device objects of the newer data model from device data of the older one. DevicetoV79
 * copies six identification fields into a fresh object. DataDatatoV79 assembles a new device data
 * object by passing each non-null address book and authentication part to the per-item converter
 * classes. Null source parts are skipped, so the result holds only what the source held, plus an
 * Address container that is always created.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V74toV79
{
#region

using System;
using System.Text;
using V74 = DRADEVIO.bt.psa.v4.DataObjectV74;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;

#endregion

	/// <summary>
	/// CDeviceクラス
	/// </summary>
	public class CConvertDevice
	{
		#region Public Method

		/// <summary>
		/// DeviceDataを生成する
		/// </summary>
		/// <param name="_Device"></param>
		/// <returns></returns>
		public static V79.CDevice DevicetoV79(V79.CDevice _Device)
		{
			// The method takes and returns the same type, and the result is a separate new object
			// whose six fields are read from the argument; the argument itself is only read.
			V79.CDevice _ConvertDevice = new V79.CDevice();
			_ConvertDevice.FWVersion = _Device.FWVersion;
			_ConvertDevice.HostAddress = _Device.HostAddress;
			_ConvertDevice.MacAddress = _Device.MacAddress;
			_ConvertDevice.ModelName = _Device.ModelName;
			_ConvertDevice.SysName = _Device.SysName;
			_ConvertDevice.SysObjectId = _Device.SysObjectId;
			return _ConvertDevice;
		}

		/// <summary>
		/// DeviceDataを生成する
		/// </summary>
		/// <param name="_DeviceData"></param>
		/// <param name="_AppOption"></param>
		/// <returns></returns>
		public static V79.Device.CDeviceData DataDatatoV79(V74.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
		{
			V79.Device.CDeviceData _ConvertDeviceData = new V79.Device.CDeviceData();

			// The Address container is created before the null check, so the result always has a
			// non-null Address even when the source has none. Its collections are then left as the
			// constructor sets them.
			_ConvertDeviceData.Address = new V79.Device.CAddress();
			if (_DeviceData.Address != null)
			{
				if (_DeviceData.Address.AbbrCollection != null)
				{
					_ConvertDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					_ConvertDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					_ConvertDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}
			// Without source authentication data, Authentication is never assigned here, so none
			// of the setting, user or track converters run.
			if (_DeviceData.Authentication != null)
			{
				V79.Device.UserAuth.CAuthSetting _ConvertAuthSetting = null;
				_ConvertDeviceData.Authentication = new V79.Device.CAuthentication();

				// The app option's bulk conversion flag goes only to the setting converter, and
				// _ConvertAuthSetting starts as null and is handed over by reference.
				bool flag = _AppOption.BulkFunctionConvertUserSelect;
				_ConvertDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _ConvertAuthSetting, flag);

				if (_DeviceData.Authentication.UserCollection != null)
				{
					// IsMonochrome is used only by the user and track converters; the address
					// converters never receive it.
					_ConvertDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
				}
				if (_DeviceData.Authentication.TrackCollection != null)
				{
					_ConvertDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
				}
			}

			return _ConvertDeviceData;
		}

		#endregion

	}
}
