/*
 * Builds V719 device objects from their sources. DevicetoV719 makes a new CDevice holding the six
 * identity properties of the one it is given. DataDatatoV719 assembles a new CDeviceData from a
 * V711 one by handing each address and user-authentication collection to the matching V711toV719
 * converter, reached through the V71toV719Address and V71toV719UserAuth aliases. The app option
 * and the monochrome flag are passed on only to the authentication converters.
 */
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V71toV719Address = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V711toV719.Address;
using V71toV719UserAuth = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V711toV719.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V711toV719
{
    public class CConvertDevice
    {
        /// <summary>
        /// Copy of CDevice.
        /// </summary>
        /// <param name="_Device">CDevice</param>
        /// <returns>CDevice</returns>
        public static CDevice DevicetoV719(CDevice _Device)
        {
            // The result is a new instance carrying only these six values. A null _Device fails
            // with NullReferenceException at the first property read.
            CDevice newObj = new CDevice();
            newObj.FWVersion = _Device.FWVersion;
            newObj.HostAddress = _Device.HostAddress;
            newObj.MacAddress = _Device.MacAddress;
            newObj.ModelName = _Device.ModelName;
            newObj.SysName = _Device.SysName;
            newObj.SysObjectId = _Device.SysObjectId;
            return newObj;
        }

        /// <summary>
        /// Conversion CDeviceData from V711 to V719.
        /// </summary>
        /// <param name="_DeviceData">CDeviceData</param>
        /// <param name="_AppOption">CAppOption</param>
        /// <param name="IsMonochrome">Is MonoColor Color</param>
        /// <returns>CDeviceData</returns>
        public static CDeviceData DataDatatoV719(DataObjectV711.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            CDeviceData _DeviceAll = new CDeviceData();

            //Address
            _DeviceAll.Address = new CAddress();
            // The Address container is assigned even when the source has none, so the result's
            // Address is never null. Its collections keep whatever CAddress's constructor gives
            // them unless the matching source collection is present.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DeviceAll.Address.AbbrCollection =
                        V71toV719Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DeviceAll.Address.GroupAbbrCollection =
                        V71toV719Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DeviceAll.Address.ProgramKeyCollection
                        = V71toV719Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //User Auth Settings
            if (_DeviceData.Authentication != null)
            {
                // Authentication is built only when the source has it, and _AppOption is read only
                // on this path. A null _AppOption therefore matters only when authentication data
                // exists.
                DataObjectV719.Device.UserAuth.CAuthSetting destAuthSetting = null;
                _DeviceAll.Authentication = new CAuthentication();
                Boolean bIsuserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // AuthSetting is converted without a null check of its own inside this block.
                // destAuthSetting starts null, and the returned value is what gets stored.
                _DeviceAll.Authentication.AuthSetting = V71toV719UserAuth.CAuthSetting.ConvertItem
                    (_DeviceData.Authentication.AuthSetting, ref destAuthSetting, bIsuserSelect);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users are the only part that receives both _AppOption and IsMonochrome.
                    // Tracks receive only the monochrome flag.
                    _DeviceAll.Authentication.UserCollection = V71toV719UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DeviceAll.Authentication.TrackCollection = V71toV719UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return _DeviceAll;
        }

    }
}
