/*
 * Converts device records from the V30 data model into new V79 objects. DevicetoV79 copies the
 * identity fields: firmware, host and MAC address, model, system name and object id. DataDatatoV79
 * builds the device data by handing address abbreviations, the authentication setting, users and
 * tracks to their per-section V30-to-V79 converters, passing the app option and the monochrome
 * flag through.
 */
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79
{
	public class CConvertDevice
	{
		public static v4.DataObjectV79.CDevice DevicetoV79(v3.DataObjectV30.CDevice _Device)
		{
			return new v4.DataObjectV79.CDevice
			{
				FWVersion = _Device.FWVersion,
				HostAddress = _Device.HostAddress,
				MacAddress = _Device.MacAddress,
				ModelName = _Device.ModelName,
				SysName = _Device.SysName,
				SysObjectId = _Device.SysObjectId
			};
		}

		public static v4.DataObjectV79.Device.CDeviceData DataDatatoV79(v3.DataObjectV30.Device.CDeviceData source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
		{
			v4.DataObjectV79.Device.CDeviceData CDeviceData;
			v4.DataObjectV79.Device.UserAuth.CAuthSetting m_AuthSetting;
			CDeviceData = new v4.DataObjectV79.Device.CDeviceData();
			CDeviceData.Address = new v4.DataObjectV79.Device.CAddress();
			// The V79 Address object is always created, so a source without an address or
			// abbreviations still yields an empty Address rather than null.
			if ((source.Address != null) && (source.Address.AbbrCollection != null))
			{
				CDeviceData.Address.AbbrCollection = v4.DataConvertV79.UnityToUnity.V30toV79.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
			}
			if ((source.Authentication != null))
			{
				// Passing a null setting makes ConvertItem allocate a new V79 object. ConvertItem
				// reads AuthSetting's nested parts without null checks, so AuthSetting must be
				// present whenever Authentication is.
				m_AuthSetting = null;
				CDeviceData.Authentication = new v4.DataObjectV79.Device.CAuthentication();
				CDeviceData.Authentication.AuthSetting = v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref m_AuthSetting, IsMonochrome);
				// User and track collections are converted only when present; otherwise they keep
				// the new V79 object's defaults.
				if ((source.Authentication.UserCollection != null))
				{
					CDeviceData.Authentication.UserCollection = v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
				}
				if ((source.Authentication.TrackCollection != null))
				{
					CDeviceData.Authentication.TrackCollection = v4.DataConvertV79.UnityToUnity.V30toV79.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
				}
			}
			return CDeviceData;
		}
	}
}
