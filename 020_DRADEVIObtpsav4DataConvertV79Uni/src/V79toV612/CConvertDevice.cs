/*
 * Builds V612 device objects from V79 ones. DevicetoV612 copies the device identity fields.
 * DataDatatoV612 assembles the device data and fills the address part through the converters named
 * under Address. It fills the authentication part through those under UserAuth, passing along the
 * application option settings and the monochrome flag. Each sub-collection is converted only when
 * its source is non-null, so absent source parts stay unset in the result.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV612.Device;
using DataObjectDevice = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV612
{
    /// <summary>
    /// 本体情報変換
    /// </summary>
    public class CConvertDevice
    {

        public static DataObjectV612.CDevice DevicetoV612(DataObjectV79.CDevice _Device)
        {
            // Only the six identity fields listed are copied, and every other property of the new
            // V612 device keeps its initial value.
            return new DataObjectV612.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
        }

        public static CDeviceData DataDatatoV612(DataObjectDevice.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            CDeviceData aDevNew = new CDeviceData();
            // The address container is created even when the source has no address data, so
            // callers always get a non-null Address.
            aDevNew.Address = new DataObjectV612.Device.CAddress();
            // A null source Address leaves all three address collections unset on the new
            // container.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // The address-book entries go through CreateCollection, which builds a new
                    // collection from the source.
                    aDevNew.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    aDevNew.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    aDevNew.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // aDevNew.Authentication is assigned only in this branch.
            if (_DeviceData.Authentication != null)
            {
                // Passed by reference as null to ConvertItem, whose return value is stored as the
                // new AuthSetting.
                CAuthSetting dt = null;
                aDevNew.Authentication = new DataObjectV612.Device.CAuthentication();
                // The option's BulkFunctionConvertUserSelect value is passed to the auth-setting
                // conversion as its third argument.
                Boolean enableUser = _AppOption.BulkFunctionConvertUserSelect;
                aDevNew.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dt, enableUser);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users and tracks are converted only when the source has them, and both
                    // conversions receive the application options.
                    aDevNew.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // Only the track conversion also receives IsMonochrome.
                    aDevNew.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }

            // The result holds only the address and authentication parts filled above.
            return aDevNew;
        }


    }
}
