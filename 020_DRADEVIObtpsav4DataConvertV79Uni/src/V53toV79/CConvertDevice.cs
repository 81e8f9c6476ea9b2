/*
 * Converts device data from the V53 object model into newly created V79 objects. DevicetoV79
 * copies the device identity fields. DataDatatoV79 builds the address book and authentication
 * sections by passing each non-null source collection to the matching V53toV79 converter and
 * storing its result. A section missing from the source is left as the V79 constructor set it,
 * except the V79 Address container, which is always created.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV53.Device;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V53toV79.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
using DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V53toV79
{
    public class CConvertDevice
    {
        #region DevicetoV79

        /// <summary>
        /// Copies only the firmware version, host and MAC address, model name, system name and
        /// system object id; every other V79 field keeps the value its constructor gives. A null
        /// _Device throws NullReferenceException on the first read.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.CDevice DevicetoV79(
            DRADEVIO.bt.psa.v4.DataObjectV53.CDevice _Device)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _DeviceV79 = new DRADEVIO.bt.psa.v4.DataObjectV79.CDevice();

            _DeviceV79.FWVersion = _Device.FWVersion;
            _DeviceV79.HostAddress = _Device.HostAddress;
            _DeviceV79.MacAddress = _Device.MacAddress;
            _DeviceV79.ModelName = _Device.ModelName;
            _DeviceV79.SysName = _Device.SysName;
            _DeviceV79.SysObjectId = _Device.SysObjectId;

            return _DeviceV79;

        }
        #endregion

        #region DataDatatoV79

        /// <summary>
        /// _AppOption is read only inside the Authentication branch, so a source without
        /// Authentication never touches it; IsMonochrome is passed only to the user and track
        /// converters.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData DataDatatoV79(
            DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData _DeviceData,
            CAppOption _AppOption, bool IsMonochrome)
        {
            // Passed by ref to the auth-setting converter; only that call's return value is
            // stored, and this local is not read afterwards.
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting _CAuthSetting = null;
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _CDeviceDataV79 = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData();

            // Created even when the source has no Address, so callers always get a non-null
            // Address; any collection whose source is null stays at its default.
            _CDeviceDataV79.Address = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CAddress();

            if (_DeviceData.Address != null)
            {

                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _CDeviceDataV79.Address.AbbrCollection
                        = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V53toV79.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }


                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _CDeviceDataV79.Address.GroupAbbrCollection
                        = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V53toV79.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }


                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _CDeviceDataV79.Address.ProgramKeyCollection
                        = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V53toV79.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }


            // Without source Authentication the V79 Authentication property is never assigned and
            // keeps its constructor value.
            if (_DeviceData.Authentication != null)
            {
                _CDeviceDataV79.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CAuthentication();
                bool _BoolUserSelect = _AppOption.BulkFunctionConvertUserSelect;

                // AuthSetting is not null-checked here, unlike the two collections below; it goes
                // to the converter together with the BulkFunctionConvertUserSelect flag read from
                // the app options.
                _CDeviceDataV79.Authentication.AuthSetting
                    = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V53toV79.UserAuth.CAuthSetting.ConvertItem(
                    _DeviceData.Authentication.AuthSetting, ref  _CAuthSetting, _BoolUserSelect);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _CDeviceDataV79.Authentication.UserCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V53toV79.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _CDeviceDataV79.Authentication.TrackCollection =
                        DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V53toV79.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }

            }

            return _CDeviceDataV79;
        }
        #endregion
    }
}
