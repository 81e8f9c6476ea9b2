/*
 * Builds V77 device objects: DevicetoV77 copies a device's identity fields, and DataDatatoV77
 * turns V62 device data into V77 device data by handing the address collections and the
 * authentication parts to per-type converters. Each sub-collection is converted only when the
 * source has it, so a missing source part leaves the new object's default in place.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device;
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V62toV77
{
    public class CConvertDevice
    {


        /// <summary>
        /// Returns a new CDevice holding only the six identity values copied below; every other
        /// member keeps what the parameterless constructor gives it. The argument must be non-null
        /// because it is read without a check.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.CDevice DevicetoV77(DRADEVIO.bt.psa.v4.DataObjectV77.CDevice _Device)
        {


            DRADEVIO.bt.psa.v4.DataObjectV77.CDevice _NewDevice = new DRADEVIO.bt.psa.v4.DataObjectV77.CDevice();

            _NewDevice.FWVersion = _Device.FWVersion;
            _NewDevice.HostAddress = _Device.HostAddress;
            _NewDevice.MacAddress = _Device.MacAddress;
            _NewDevice.ModelName = _Device.ModelName;
            _NewDevice.SysName= _Device.SysName;
            _NewDevice.SysObjectId= _Device.SysObjectId;

            return _NewDevice;
        }
        /// <summary>
        /// _DeviceData must be non-null, and _AppOption must be non-null too whenever the source
        /// has Authentication, since both are read without checks.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.CDeviceData DataDatatoV77(DRADEVIO.bt.psa.v4.DataObjectV62.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, Boolean IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.CDeviceData _NewDeviceData = new CDeviceData();

            // Address is always created, even when the source has none, so callers always get a
            // non-null Address; Authentication below stays null unless the source has one.
            _NewDeviceData.Address = new CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _NewDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V62toV77.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _NewDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V62toV77.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _NewDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V62toV77.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting _AuthSetting = null;
                _NewDeviceData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.CAuthentication();
                // BulkFunctionConvertUserSelect from the app option decides the reference-licence
                // flag passed to the auth setting conversion.
                Boolean _UseReferLicence = _AppOption.BulkFunctionConvertUserSelect;
                _NewDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V62toV77.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSetting, _UseReferLicence);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // IsMonochrome is passed to both the user and the track conversions, while the
                    // app option goes only to the user conversion.
                    _NewDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V62toV77.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _NewDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V62toV77.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return _NewDeviceData;

        }
    }
}
