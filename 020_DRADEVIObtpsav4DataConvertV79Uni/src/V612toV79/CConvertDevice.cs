/*
 * Converts device records into the V79 data objects. DevicetoV79 copies six identity fields of a
 * V79 device into a new instance. DataDatatoV79 builds a new device data object and always gives
 * it an empty address section. It then fills the address and authentication sections by handing
 * each non-null source collection to its own converter. A null source collection leaves the
 * matching result collection as the constructor made it.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObjectV612 = DRADEVIO.bt.psa.v4.DataObjectV612;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V612toV79
{
    public class CConvertDevice
    {
        /// <summary>
        /// Only the six listed fields are carried over. Every other field of the result keeps its
        /// constructor value, and the argument itself is not changed.
        /// </summary>
        public static DataObjectV79.CDevice DevicetoV79(DataObjectV79.CDevice _Device)
        {
            DataObjectV79.CDevice ConvDevice = new DataObjectV79.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return ConvDevice;
        }

        public static DataObjectV79.Device.CDeviceData DataDatatoV79(
            DataObjectV612.Device.CDeviceData _DeviceData,
            CAppOption _AppOption,
            bool IsMonochrome)
        {
            DataObjectV79.Device.CDeviceData ConvDeviceData = new DataObjectV79.Device.CDeviceData();
            // The address section is created even when the source has none, so the result always
            // has a non-null Address. The authentication section is created only when the source
            // has one.
            ConvDeviceData.Address = new DataObjectV79.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    ConvDeviceData.Address.AbbrCollection = V612toV79.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    ConvDeviceData.Address.GroupAbbrCollection = V612toV79.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    ConvDeviceData.Address.ProgramKeyCollection = V612toV79.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                DataObjectV79.Device.UserAuth.CAuthSetting WkAuthSetting = null;
                ConvDeviceData.Authentication = new DataObjectV79.Device.CAuthentication();
                // The bulk user-select option decides how the authentication setting is converted.
                // WkAuthSetting starts as null and is passed by reference, while the result is
                // taken from the return value.
                bool UserConvert = _AppOption.BulkFunctionConvertUserSelect;
                ConvDeviceData.Authentication.AuthSetting = V612toV79.UserAuth.CAuthSetting
                    .ConvertItem(_DeviceData.Authentication.AuthSetting, ref WkAuthSetting, UserConvert);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    ConvDeviceData.Authentication.UserCollection = V612toV79.UserAuth.CUser.CreateCollection(
                        _DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    ConvDeviceData.Authentication.TrackCollection = V612toV79.UserAuth.CTrack.CreateCollection(
                        _DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return ConvDeviceData;
        }
    }
}
