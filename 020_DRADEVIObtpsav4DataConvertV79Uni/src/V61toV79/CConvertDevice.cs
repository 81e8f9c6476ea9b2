/*
 * Builds V79 device objects. DevicetoV79 copies six identification properties of a device into a
 * new V79 CDevice. DataDatatoV79 assembles a V79 CDeviceData from a V61 one by passing each
 * present address-book and authentication collection to the matching V61toV79 converter. Address
 * is always created, even when the source has none, while Authentication is created only when the
 * source has one. A null source collection is skipped, so the destination property keeps whatever
 * the new V79 object was constructed with.
 */
using System;
using System.Text;
using UCAbbr = DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using UCUserAuth = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using NCAbbrToUnity = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V61toV79.Address;
using NCUserAuthToUnity = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V61toV79.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V61toV79
{
    public class CConvertDevice
    {
        /// <summary>
        /// Returns a new instance in which only FWVersion, HostAddress, MacAddress, ModelName,
        /// SysName and SysObjectId come from _Device; every other property keeps the value the
        /// CDevice initializer gives it.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.CDevice DevicetoV79(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {
            return new DRADEVIO.bt.psa.v4.DataObjectV79.CDevice
                {
                    FWVersion = _Device.FWVersion,
                    HostAddress = _Device.HostAddress,
                    MacAddress = _Device.MacAddress,
                    ModelName = _Device.ModelName,
                    SysName = _Device.SysName,
                    SysObjectId = _Device.SysObjectId,
                };
        }

        /// <summary>
        /// IsMonochrome is passed to the user and track converters, _AppOption goes to the user
        /// converter, and its BulkFunctionConvertUserSelect flag goes to the auth-setting
        /// converter.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData DataDatatoV79(
            DataObjectV61.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData79 = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData();
            // Address is assigned before the null check, so the result always has a non-null
            // Address, which is left empty when the V61 data has no address book.
            _DeviceData79.Address = new DataObjectV79.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DeviceData79.Address.AbbrCollection = NCAbbrToUnity.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DeviceData79.Address.GroupAbbrCollection = NCAbbrToUnity.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DeviceData79.Address.ProgramKeyCollection = NCAbbrToUnity.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                // The ref argument lets ConvertItem hand back an auth-setting object, but this
                // local is not read afterwards.
                UCUserAuth.CAuthSetting AuthSetting = null;
                _DeviceData79.Authentication = new DataObjectV79.Device.CAuthentication();
                bool isChgUserName = _AppOption.BulkFunctionConvertUserSelect;
                _DeviceData79.Authentication.AuthSetting = NCUserAuthToUnity.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref AuthSetting, isChgUserName);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _DeviceData79.Authentication.UserCollection = NCUserAuthToUnity.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DeviceData79.Authentication.TrackCollection = NCUserAuthToUnity.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return _DeviceData79;
        }
    }
}
