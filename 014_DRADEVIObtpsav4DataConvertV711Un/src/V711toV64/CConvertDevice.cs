/*
 * Converts V711 device objects into V64 device objects. DevicetoV64 copies six identification
 * fields into a new object. DataDatatoV64 builds a new device-data object and fills its address
 * and authentication parts one collection at a time. Each source collection that is not null is
 * passed to its own converter, and the application options and the monochrome flag are forwarded
 * where those converters take them. Neither method checks its device argument for null, so both
 * need a non-null source.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV64
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV64.Address;
    using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV64.UserAuth;
    using DRADEVIO.bt.psa.v4.DataObjectV64.Device;
    using System;

    public class CConvertDevice
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV64.CDevice DevicetoV64(DRADEVIO.bt.psa.v4.DataObjectV711.CDevice _Device)
        {
            // This is a one-to-one field copy with no conversion, so each value is assigned as the
            // V711 object holds it.
            return new DRADEVIO.bt.psa.v4.DataObjectV64.CDevice { FWVersion = _Device.FWVersion, HostAddress = _Device.HostAddress, MacAddress = _Device.MacAddress, ModelName = _Device.ModelName, SysName = _Device.SysName, SysObjectId = _Device.SysObjectId };
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData DataDatatoV64(DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData data = new DRADEVIO.bt.psa.v4.DataObjectV64.Device.CDeviceData();
            // The address object is created even when the source has no address, so the result
            // always carries one; only its collections depend on the source.
            data.Address = new CAddress();
            if (_DeviceData.Address != null)
            {
                // Each of the three address collections is converted only when present, and a
                // missing one is not assigned here.
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    data.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    data.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    data.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // When the source has no authentication part, data.Authentication is not assigned by
            // this method.
            if (_DeviceData.Authentication != null)
            {
                // tmpsetting is only a ref argument for ConvertItem; its value after the call is
                // not read here.
                DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CAuthSetting tmpsetting = null;
                data.Authentication = new CAuthentication();
                // _AppOption is dereferenced here whenever authentication data exists, so it must
                // not be null in that case; the option value is passed on as the department-auth
                // switch.
                bool isDepartmentAuth = _AppOption.BulkFunctionConvertUserSelect;
                data.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV64.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref tmpsetting, isDepartmentAuth);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    data.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome reaches only the track conversion; the user conversion receives
                    // just the options.
                    data.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }
            return data;
        }
    }
}
