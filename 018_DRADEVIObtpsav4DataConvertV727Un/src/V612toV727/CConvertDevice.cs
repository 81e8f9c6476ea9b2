/*
 * Builds V727 device objects from earlier-format data. DevicetoV727 copies six identity fields
 * into a fresh CDevice. DataDatatoV727 assembles a V727.Device.CDeviceData by handing the
 * address-book and authentication parts of a V612 CDeviceData to separate converters. Each
 * address-book collection, and the user and track collections, is converted only when it is
 * present in the source. The application option and the monochrome flag are passed through to the
 * authentication converters.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727;
using V612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V612toV727
{
    public class CConvertDevice
    {
        public static CDevice DevicetoV727(CDevice _Device)
        {
            // Only the six listed identity fields are carried over; any other field keeps the
            // value the new object starts with.
            CDevice dcDevice = new CDevice();
            dcDevice.FWVersion = _Device.FWVersion;
            dcDevice.HostAddress = _Device.HostAddress;
            dcDevice.MacAddress = _Device.MacAddress;
            dcDevice.ModelName = _Device.ModelName;
            dcDevice.SysName = _Device.SysName;
            dcDevice.SysObjectId = _Device.SysObjectId;
            return dcDevice;
        }

        public static V727.Device.CDeviceData DataDatatoV727(V612.CDeviceData _DeviceData, CAppOption _AppOption, Boolean IsMonochrome)
        {
            V727.Device.CDeviceData dcDevice = new V727.Device.CDeviceData();


            // アドレス帳
            dcDevice.Address = new V727.Device.CAddress();
            // The address object above is created even when the source has no address book, so the
            // result always carries a CAddress, empty in that case, rather than null.
            if (_DeviceData.Address != null)
            {
                // アドレス帳の指定があったら
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    dcDevice.Address.AbbrCollection = V612toV727.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    dcDevice.Address.GroupAbbrCollection = V612toV727.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    dcDevice.Address.ProgramKeyCollection = V612toV727.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            //認証
            if (_DeviceData.Authentication != null)
            {
                V727.Device.UserAuth.CAuthSetting dcAuthSetting = null;
                // Unlike Address, Authentication is set only inside this branch; when the source
                // has none it keeps whatever the new CDeviceData starts with.
                dcDevice.Authentication = new V727.Device.CAuthentication();
                Boolean IsConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;

                // dcAuthSetting starts as null and is passed by reference, but only the returned
                // value is stored; the BulkFunctionConvertUserSelect option is forwarded to the
                // conversion.
                dcDevice.Authentication.AuthSetting = V612toV727.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dcAuthSetting, IsConvertUserSelect);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    dcDevice.Authentication.UserCollection = V612toV727.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    dcDevice.Authentication.TrackCollection = V612toV727.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return dcDevice;
        }
    }
}
