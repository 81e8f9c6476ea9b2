/*
 * Builds a V719 device data object from a V611 one by handing each address collection
 * (abbreviations, group abbreviations, program keys) and each authentication part (auth setting,
 * users, tracks) to its own converter. Collections that are null in the source are skipped. The
 * application option and the monochrome flag are passed on only to the authentication converters.
 * A second method makes a new V719 device that carries six identity properties taken from a given
 * V719 device.
 */
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using V611 = DRADEVIO.bt.psa.v4.DataObjectV611;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V611toV719
{
	/// <summary>
	/// V611 -> V719 convert class
	/// </summary>
	public class CConvertDevice
	{
        /// <summary>
        /// V611 CDeviceData -> V719 CDeviceData
        /// </summary>
        /// <param name="_DeviceData">device data</param>
        /// <param name="_AppOption">application option</param>
        /// <returns>V719 CDeviceData</returns>
        public static V719.Device.CDeviceData DataDatatoV719(V611.Device.CDeviceData _DeviceData, 
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption,bool IsMonochrome)
		{
			V719.Device.CDeviceData v719DeviceData = new V719.Device.CDeviceData();

			// Address is created even when the source has none, so the result always carries an
			// address object; Authentication is set only when the source has one.
			v719DeviceData.Address = new CAddress();

			// _DeviceData is dereferenced without a check, so it must not be null.
			if ( _DeviceData.Address != null )
			{
				if ( _DeviceData.Address.AbbrCollection != null )
				{
					v719DeviceData.Address.AbbrCollection = 
                        Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
				}

				if ( _DeviceData.Address.GroupAbbrCollection != null )
				{
					v719DeviceData.Address.GroupAbbrCollection = 
                        Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
				}

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    v719DeviceData.Address.ProgramKeyCollection =
                        Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
			}

			if ( _DeviceData.Authentication != null )
			{
                CAuthSetting v719AuthSetting = null;

                v719DeviceData.Authentication = new CAuthentication();

				// _AppOption is read only inside this branch, so a null option fails only when the
				// source has authentication data.
				bool isAppOption = _AppOption.BulkFunctionConvertUserSelect;

                // The auth setting is passed on without a null check. v719AuthSetting starts null,
                // and only the return value is stored; the ref result is not read again.
                v719DeviceData.Authentication.AuthSetting = 
                    UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                    ref v719AuthSetting,
                    isAppOption);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    v719DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(
                        _DeviceData.Authentication.UserCollection,
                        _AppOption,
                        IsMonochrome);
                }
				
                if ( _DeviceData.Authentication.TrackCollection != null )
                {
                    v719DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(
                        _DeviceData.Authentication.TrackCollection,
                        IsMonochrome);
                }
			}

			return v719DeviceData;
		}

        /// <summary>
        /// V719 CDevice
        /// </summary>
        /// <param name="_Device">V719 CDevice</param>
        /// <returns>V719 CDevice</returns>
        public static V719.CDevice DevicetoV719(V719.CDevice _Device)
        {
            // Only these six properties are copied into a fresh instance, so any other CDevice
            // member keeps its constructor default.
            V719.CDevice v719device = new V719.CDevice();
            v719device.FWVersion = _Device.FWVersion;
            v719device.HostAddress = _Device.HostAddress;
            v719device.MacAddress = _Device.MacAddress;
            v719device.ModelName = _Device.ModelName;
            v719device.SysName = _Device.SysName;
            v719device.SysObjectId = _Device.SysObjectId;

            return v719device;
        }
	}
}
