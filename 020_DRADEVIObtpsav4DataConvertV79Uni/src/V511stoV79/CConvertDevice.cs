/*
 * Converts device identification and device data from the DataObjectV511s model into the
 * DataObjectV79 model. DevicetoV79 copies identification fields straight across. DataDatatoV79
 * builds a new V79 device-data object and hands each non-null address and authentication
 * collection to the matching converter class in the V511stoV79 namespace. The application option
 * and the monochrome flag are only passed through to the user and track converters.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V511stoV79
{
	public class CConvertDevice
	{
		/// <summary>
		/// Copies exactly six identification fields into a new V79 device; any other V79 device
		/// members keep whatever the constructor gives them.
		/// </summary>
		public static CDevice DevicetoV79(DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice _Device)
		{
			return new CDevice() { FWVersion = _Device.FWVersion,
								   HostAddress = _Device.HostAddress,
								   MacAddress = _Device.MacAddress,
								   ModelName = _Device.ModelName,
								   SysName = _Device.SysName,
								   SysObjectId = _Device.SysObjectId };
		}
		/// <summary>
		/// Returns a new V79 object on each call. A null source collection leaves the matching
		/// destination collection unassigned rather than set to an empty collection.
		/// </summary>
		public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData DataDatatoV79(DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData _DeviceData
																				  , CAppOption oAppOption, bool IsMonochrome)
		{
			DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData dest = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData();

			// Address 情報
			dest.Address = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CAddress();
			// dest.Address is created above without any condition, so callers get a non-null
			// Address even when the source has none; only the source collections that are non-null
			// are converted.
			if (_DeviceData.Address != null)
			{
				if (_DeviceData.Address.AbbrCollection != null)
				{
					dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V511stoV79.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}
				if (_DeviceData.Address.GroupAbbrCollection != null)
				{
					dest.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V511stoV79.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}
				if (_DeviceData.Address.ProgramKeyCollection != null)
				{
					dest.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V511stoV79.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
				}
			}

			// Authentication 情報
			if (_DeviceData.Authentication != null)
			{
				// The ref argument starts as null, and the value that ConvertItem returns, not the
				// ref variable, is what gets stored as the destination's AuthSetting.
				DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting AuthSetting = null;
				// Unlike Address, the V79 Authentication is created only when the source has one;
				// otherwise this method leaves it unset.
				dest.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CAuthentication();
				dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V511stoV79.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref AuthSetting);
                // The user converter is the only place oAppOption is used in this method.
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V511stoV79.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
				// The track converter is the only place IsMonochrome is used in this method.
				if (_DeviceData.Authentication.TrackCollection != null)
				{
					dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V511stoV79.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
				}
			}
			return dest;
		}
	}
}
