/*
 * Converts V79 device objects back to V60. DeviceToV60 copies six identifying properties into a
 * new V60 device. DataDataToV60 builds the device data: an Address object is always created, and
 * each address collection is converted only when the source has it. Authentication data, with its
 * settings, users and tracks, is produced only when the source has authentication. The application
 * options are passed to the settings, user and track conversions, and the monochrome flag reaches
 * only the track conversion.
 */
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using V79f = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using V60 = DRADEVIO.bt.psa.v4.DataObjectV60;
using V60f = DRADEVIO.bt.psa.v4.DataObjectV60.Device;
using V60u = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth;
using V2appopt = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV60.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV60.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV60
{
	public class CConvertDevice
	{
		public static V60.CDevice DeviceToV60(V79.CDevice _Device)
		{
			return new V60.CDevice
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId,
			};
		}

		//V79→V60:DeviceData
		public static V60.Device.CDeviceData DataDataToV60(V79f.CDeviceData _DeviceData, V2appopt.CAppOption _AppOption, bool IsMonochrome)
		{
			// _DeviceData must not be null; a missing source Address still yields an empty V60
			// Address, while missing collections are left unset.
			V60.Device.CDeviceData _OutputDeviceData = new V60f.CDeviceData();

			_OutputDeviceData.Address = new V60.Device.CAddress();
			if (_DeviceData.Address != null)
			{
				if (_DeviceData.Address.AbbrCollection != null)
				{
						_OutputDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					_OutputDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					_OutputDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}
			// _AppOption is dereferenced only inside this branch, so it is read only when the
			// source has authentication data.
			if (_DeviceData.Authentication != null)
			{
				// Starts as null and is passed by ref to CAuthSetting.ConvertItem; the value that
				// method returns is what gets stored.
				V60u.CAuthSetting _V60u = null;

				_OutputDeviceData.Authentication = new V60.Device.CAuthentication();
				bool _BulkFunctionConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
				_OutputDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _V60u, _BulkFunctionConvertUserSelect);

				if (_DeviceData.Authentication.UserCollection != null)
				{
					_OutputDeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
				}
				if (_DeviceData.Authentication.TrackCollection != null)
				{
					// IsMonochrome is used only here, so the other conversions do not depend on
					// it.
					_OutputDeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption,IsMonochrome);
				}
			}

			return _OutputDeviceData;
		}
	}
}
