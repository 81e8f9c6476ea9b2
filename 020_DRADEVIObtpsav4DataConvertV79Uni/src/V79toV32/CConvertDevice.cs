/*
 * Converts a V79 device and its settings into V32 device objects. DeviceToV32 copies the device's
 * identity fields into a new object. DataDataToV32 builds the address book and authentication
 * parts of the device data, handing each source collection to its own Address or UserAuth
 * converter. Any part that is null in the source is skipped, and the destination keeps whatever
 * its constructor gave it. The application option is read only on the authentication path, where
 * it sets the bulk-function choice and is passed on to the user converter.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV32
{
    public class CConvertDevice
    {
        /// <summary>
        /// Copies six identity fields one to one and changes none of them; _Device must not be
        /// null.
        /// </summary>
        public static DataObjectV32.CDevice DeviceToV32(DataObjectV79.CDevice _Device)
        {
            DataObjectV32.CDevice dest = new DataObjectV32.CDevice();

            // CDevice
            dest.FWVersion = _Device.FWVersion;
            dest.HostAddress = _Device.HostAddress;
            dest.MacAddress = _Device.MacAddress;
            dest.ModelName = _Device.ModelName;
            dest.SysName = _Device.SysName;
            dest.SysObjectId = _Device.SysObjectId;

            return dest;
        }

        public static DataObjectV32.Device.CDeviceData DataDataToV32(DataObjectV79.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            DataObjectV32.Device.CDeviceData dest = new DataObjectV32.Device.CDeviceData();
            // dest.Address is always created, even when the source has no Address, so callers can
            // rely on it being non-null; its collections keep their constructor values unless the
            // source supplies them.
            dest.Address = new DataObjectV32.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                // AbbrCollection
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // Each of the three address collections is converted independently, so a null
                    // in one does not stop the others.
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                // GroupAbbrCollection
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    dest.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                // ProgramKeyCollection
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    dest.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                // This is passed by ref while still null, and nothing here reads it after the
                // call; only the return value of ConvertItem is stored.
                DataObjectV32.Device.UserAuth.CAuthSetting authSetting_V32 = null;

                // Authentication - AuthSetting
                dest.Authentication = new DataObjectV32.Device.CAuthentication();
                // The user's bulk-function selection decides how the auth setting is converted, so
                // _AppOption must be non-null whenever the source carries Authentication.
                bool bUpFunction = _AppOption.BulkFunctionConvertUserSelect;
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting_V32, bUpFunction);

                // Authentication - User
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Unlike the other collection converters, the user converter receives the
                    // whole application option.
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            return dest;
        }
    }
}
