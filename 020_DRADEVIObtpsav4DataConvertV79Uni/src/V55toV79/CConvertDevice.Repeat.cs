/*
 * Builds V79 device objects from V55 ones. DevicetoV79 copies six identifying values.
 * DataDatatoV79 assembles the address book, using the abbreviation, group and program key
 * converters, and the authentication section, using the auth-setting, user and track converters. A
 * missing source collection leaves the matching V79 member as the new V79 objects set it. A
 * missing Authentication section leaves that member unset.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV79;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79.UserAuth;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V55toV79
{
	/// <summary>
	/// Conversion process between terminal data management objects
	/// </summary>
	public class CConvertDevice
	{
		#region Member
		#endregion
		#region constructor
		#endregion
		#region property
		#endregion
		#region Method
		/// <summary>
		/// Conversion
		/// </summary>
		/// <param name="_Device">Source object</param>
		/// <returns>Conversion destination object</returns>
		public static CDevice DevicetoV79(DataObjectV55.CDevice _Device)
		{
			CDevice _Dest = new CDevice();
			_Dest.FWVersion = _Device.FWVersion;

			_Dest.HostAddress = _Device.HostAddress;
			_Dest.MacAddress = _Device.MacAddress;
			_Dest.ModelName = _Device.ModelName;
			_Dest.SysName = _Device.SysName;
			_Dest.SysObjectId = _Device.SysObjectId;

			return _Dest;
		}



		/// <summary>
		/// Conversion
		/// </summary>
		/// <param name="source">Conversion source object</param>
		/// <param name="_AppOption">application option setting</param>
		/// <returns>Conversion destination object</returns>
		public static DataObjectV79.Device.CDeviceData DataDatatoV79(
			DataObjectV55.Device.CDeviceData _DeviceData,
			CAppOption _AppOption,
			bool IsMonochrome)
		{
			DataObjectV79.Device.CDeviceData _DestDeviceData = new DataObjectV79.Device.CDeviceData();
		
			//
			// Address
			//
			_DestDeviceData.Address = new DataObjectV79.Device.CAddress();
			// The V79 Address object is already created above, so a source without Address still
			// yields an empty address book, not a null one.
			if ( _DeviceData.Address != null )
			{
				if (_DeviceData.Address.AbbrCollection != null)
				{
					// This uses the filtering conversion, so abbreviations whose send mode is
					// NotRegistered are dropped here.
					_DestDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}

				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					_DestDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}

				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					_DestDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}

			//
			// Authentication
			//
			if (_DeviceData.Authentication != null)
			{
				// Passing null lets ConvertItem supply the result, which is then taken from its
				// return value.
				DataObjectV79.Device.UserAuth.CAuthSetting _Set = null;
				_DestDeviceData.Authentication = new DataObjectV79.Device.CAuthentication();

				// The application option is read only in this branch, so it is not touched when
				// the source has no authentication data.
				bool _Flg = _AppOption.BulkFunctionConvertUserSelect;
				_DestDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _Set, _Flg);

				if (_DeviceData.Authentication.UserCollection != null)
				{
					// The same app options and monochrome flag are passed on to the user
					// converter, and the monochrome flag is also passed to the track converter.
					_DestDeviceData.Authentication.UserCollection = CUser.CreateCollection(
						_DeviceData.Authentication.UserCollection,
						_AppOption,
						IsMonochrome);
				}

				if (_DeviceData.Authentication.TrackCollection != null)
				{
					_DestDeviceData.Authentication.TrackCollection = CTrack.CreateCollection(
						_DeviceData.Authentication.TrackCollection,
						IsMonochrome);
				}
			}
			return	_DestDeviceData;
		}
		#endregion
	}
}
