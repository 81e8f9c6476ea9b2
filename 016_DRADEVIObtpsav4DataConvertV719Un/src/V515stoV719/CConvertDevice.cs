/*
 * Converts device objects from the V515s data model to the V719 model. DevicetoV719 copies six
 * identity fields into a new V719 device. DataDatatoV719 builds the device data tree. It always
 * creates an Address, but creates Authentication only when the source has one. Each non-null
 * source collection goes to its converter class in the V515stoV719 namespace, and the V719
 * collection that converter returns is assigned here.
 */
using System;
using System.Text;

// Common
using DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719
{
	#region CConvertDevice
	/// <include file='Comment.xml' path='Comment/Item[@name="CDevice"]/*' />
	public class CConvertDevice
	{
		/// <include file='Comment.xml' path='Comment/Item[@name="CDevice.DevicetoV515s"]/*' />
		public static DRADEVIO.bt.psa.v4.DataObjectV719.CDevice DevicetoV719(DRADEVIO.bt.psa.v4.DataObjectV515s.CDevice _Device)
		{
			DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Devices	= new DRADEVIO.bt.psa.v4.DataObjectV719.CDevice();

			// Only these six fields are carried over. Any other member of the V719 device keeps
			// whatever value its constructor gives it.
			_Devices.FWVersion	= _Device.FWVersion;
			_Devices.HostAddress	= _Device.HostAddress;
			_Devices.MacAddress	= _Device.MacAddress;
			_Devices.ModelName	= _Device.ModelName;
			_Devices.SysName	= _Device.SysName;
			_Devices.SysObjectId	= _Device.SysObjectId;

			return _Devices;
		}
		///<include file='Comment.xml' path='Comment/Item[@name="CDeviceData.DataDatatoV515s"]/*' />
		public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData DataDatatoV719( DRADEVIO.bt.psa.v4.DataObjectV515s.Device.CDeviceData _DeviceData ,CAppOption oAppOption, bool IsMonochrome)
		{
			DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData _DeviceDatas = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData();

			// Address is created even when the source Address is null, so callers always get a
			// non-null Address. A collection the source lacks stays as the V719 constructor left
			// it.
			_DeviceDatas.Address = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAddress();

			if( _DeviceData.Address != null )
			{
				// Address
				if (_DeviceData.Address.AbbrCollection != null )
				{
					_DeviceDatas.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}
				if (_DeviceData.Address.GroupAbbrCollection != null )
				{
					_DeviceDatas.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);

				}
				if (_DeviceData.Address.ProgramKeyCollection != null )
				{
					_DeviceDatas.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}

			// Authentication is created only inside this branch, so it is left as constructed when
			// the source has none.
			if (_DeviceData.Authentication != null )
			{
				_DeviceDatas.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAuthentication();

				// Authentication.AuthSetting
				DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting oCAuthSetting = null;

				// AuthSetting is converted whenever Authentication exists, with no null check on
				// the source setting. The null local is passed by ref, and the converter's return
				// value is what gets assigned.
				_DeviceDatas.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref oCAuthSetting);

				// Authentication.UserCollection
				if (_DeviceData.Authentication.UserCollection != null )
				{
					// oAppOption is used only by the user conversion, and IsMonochrome only by the
					// track conversion.
					_DeviceDatas.Authentication.UserCollection =
						DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
				}
				// Authentication.TrackCollection
				if (_DeviceData.Authentication.TrackCollection != null )
				{
					_DeviceDatas.Authentication.TrackCollection =
						DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V515stoV719.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
				}
			}
			return _DeviceDatas;
		}
	}
	#endregion
}
