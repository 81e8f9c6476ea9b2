/*
 * Converts a version 711 device and its device data into new version 61 objects. DeviceToV61
 * copies six identity fields into a fresh device. DataDataToV61 builds the address and
 * authentication sections by handing each source collection that is present to its converter. The
 * app option and the monochrome flag are passed through to those converters. Collections that are
 * null in the source are skipped rather than created empty.
 */
using System;
using System.Text;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV61
{
    public class CConvertDevice
    {
        /// <summary>
        /// A null _Device throws NullReferenceException. No other device fields are carried over.
        /// </summary>
        public static DataObjectV61.CDevice DeviceToV61(DataObjectV711.CDevice _Device)
        {
            return new DataObjectV61.CDevice
            {
                FWVersion =_Device.FWVersion,
                HostAddress =_Device.HostAddress,
                MacAddress =_Device.MacAddress,
                ModelName =_Device.ModelName,
                SysName =_Device.SysName,
                SysObjectId =_Device.SysObjectId
            };
        }
        public static DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData DataDataToV61(DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DataObjectV61.Device.CDeviceData DataDataV61 = new DataObjectV61.Device.CDeviceData();

            // The Address section is always created, so the result's Address is non-null even when
            // the source has no address data.
            DataDataV61.Address = new DataObjectV61.Device.CAddress();

            // Each address collection is converted only when present; a null source collection
            // leaves the V61 property as the new CAddress left it.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    DataDataV61.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DataDataV61.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DataDataV61.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                // The temporary is passed by ref as null; the result is taken from the return
                // value of ConvertItem.
                DataObjectV61.Device.UserAuth.CAuthSetting authSettingTmp = null;

                // Authentication is created only when the source has it, unlike Address;
                // _AppOption is dereferenced only in this branch, so a null option throws here.
                DataDataV61.Authentication = new DataObjectV61.Device.CAuthentication();
                bool userSelet = _AppOption.BulkFunctionConvertUserSelect;
                DataDataV61.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSettingTmp, userSelet);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    DataDataV61.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome reaches only the track conversion.
                    DataDataV61.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }

            return DataDataV61;
        }
    }
}
