/*
 * Converts V719 device objects into their V62 form. DevicetoV62 copies six identity fields into a
 * new object. DataDatatoV62 builds the device data: it always creates an address container, then
 * fills each address collection and the authentication part only where the source part is
 * non-null. Item-level work goes to the converters in the Address and UserAuth namespaces, with
 * the application options and the monochrome flag passed through to some of them.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV62.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV62.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV62;
using DRADEVIO.bt.psa.v4.DataObjectV62.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV62
{
    public class CConvertDevice
    {
        /// <summary>
        /// Builds a new V62 device holding only the firmware version, host, MAC, model name, system
        /// name and system object id from the source.
        /// </summary>
        public static CDevice DevicetoV62(DataObjectV719.CDevice _Device)
        {
            var rtnData = new CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return rtnData;
        }

        public static CDeviceData DataDatatoV62(DataObjectV719.Device.CDeviceData _DeviceData, CAppOption _AppOption,
            bool IsMonochrome)
        {
            var rtnData = new CDeviceData();

            // The address container is created even when the source has no address data, so
            // callers get an empty container instead of null. Each collection inside stays unset
            // when its source collection is null.
            rtnData.Address = new CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    rtnData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    rtnData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    rtnData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication stays null when the source has none. It is created here only when
            // there is something to convert.
            if (_DeviceData.Authentication != null)
            {
                DataObjectV62.Device.UserAuth.CAuthSetting authSetting = null;

                rtnData.Authentication = new CAuthentication();

                // authSetting starts as null and is passed by ref. The value returned by
                // ConvertItem is what gets stored.
                var isBulk = _AppOption.BulkFunctionConvertUserSelect;
                rtnData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,
                    ref authSetting, isBulk);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    rtnData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // Tracks also get IsMonochrome, which the user conversion does not take.
                    rtnData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }

            return rtnData;
        }
    }
}
