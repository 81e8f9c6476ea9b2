/*
 * Converts V719 device data into V42 objects. DeviceToV42 copies six identity fields into a new
 * V42 device. DataDataToV42 builds the address book and the authentication block from the V719
 * source, handing each collection to its own converter, and uses the application options to steer
 * the user and auth-setting conversion. Any source part that is null is skipped and not created in
 * the result.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using V42 = DRADEVIO.bt.psa.v4.DataObjectV42;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV42
{
    public class CConvertDevice
    {
        /// <summary>
        /// Copies only the six identity properties; no other field of the V719 device reaches the
        /// V42 object.
        /// </summary>
        public static V42.CDevice DeviceToV42(V719.CDevice _Device)
        {
            V42.CDevice _DeviceV42 = new V42.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };

            return _DeviceV42;
        }
        /// <summary>
        /// The result always carries an Address object, which is empty when the source has none.
        /// Authentication stays unset when the source has none.
        /// </summary>
        public static V42.Device.CDeviceData DataDataToV42(V719.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            V42.Device.CDeviceData _ConvertData = new V42.Device.CDeviceData();
            V42.Device.CAddress _ConvertAddress = new V42.Device.CAddress();
            // Each address sub-collection is converted only when present, so a null collection
            // stays at whatever the new V42 address starts with.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _ConvertAddress.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _ConvertAddress.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _ConvertAddress.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            if (_DeviceData.Authentication != null)
            {
                V42.Device.CAuthentication _ConvertAuthentication = new V42.Device.CAuthentication();
                // Passed by ref as a null starting value; whatever the call places in it is not
                // read afterwards, and only the return value is kept.
                V42.Device.UserAuth.CAuthSetting _ConvertSettings = null;
                // The user's bulk-function choice from the options decides how the auth settings
                // are converted.
                bool _Flag = _AppOption.BulkFunctionConvertUserSelect;
                // AuthSetting is converted without a null check of its own, unlike the two
                // collections below.
                _ConvertAuthentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _ConvertSettings, _Flag);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // User conversion receives the whole option set, not just the single flag used
                    // for AuthSetting.
                    _ConvertAuthentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _ConvertAuthentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }

                _ConvertData.Authentication = _ConvertAuthentication;
            }
            // Assigned last but unconditionally, so an absent source Address still yields an empty
            // address object.
            _ConvertData.Address = _ConvertAddress;

            return _ConvertData;
        }
    }
}
