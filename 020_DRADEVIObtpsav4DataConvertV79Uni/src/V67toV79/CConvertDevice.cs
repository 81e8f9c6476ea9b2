/*
 * Builds V79 device objects from existing data. DevicetoV79 assigns six identity fields onto a
 * fresh CDevice. DataDatatoV79 assembles a new CDeviceData from V67 device data by handing each
 * present address and authentication sub-collection to its own V67toV79 converter. Sub-objects
 * missing from the source stay unset in the result, except that an empty Address container is
 * always created. The application option and the monochrome flag are read only on the
 * authentication path.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using Device = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V67toV79
{
    /// <summary>
    /// 変換 CDevice <-> CDevice
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// DataObject : CDevice -> V79
        /// </summary>
        /// <param name="_Device">DataObject:CDevice</param>
        /// <returns>DataObject:CDevice</returns>
        public static CDevice DevicetoV79(CDevice _Device)
        {
            // _Device must be non-null; any CDevice field not assigned below keeps the default of
            // a new instance.
            CDevice destDevice = new CDevice();

            destDevice.FWVersion = _Device.FWVersion;
            destDevice.HostAddress = _Device.HostAddress;
            destDevice.MacAddress = _Device.MacAddress;
            destDevice.ModelName = _Device.ModelName;
            destDevice.SysName = _Device.SysName;
            destDevice.SysObjectId = _Device.SysObjectId;

            return destDevice;
        }

        /// <summary>
        /// DataObject : CDeviceData -> V79
        /// </summary>
        /// <param name="_DeviceData">DataObject:CDeviceData</param>
        /// <param name="_AppOption">変換条件（アプリオプション）</param>
        /// <returns>DataObject:CDeviceData</returns>
        public static Device.CDeviceData DataDatatoV79(DataObjectV67.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            Device.CDeviceData destDeviceData = new Device.CDeviceData();
            // Address is created even when the source has none, so callers always get a non-null
            // Address. Its collections stay at their defaults unless the matching source
            // collection is non-null.
            destDeviceData.Address = new Device.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    destDeviceData.Address.AbbrCollection = V67toV79.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    destDeviceData.Address.GroupAbbrCollection = V67toV79.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    destDeviceData.Address.ProgramKeyCollection = V67toV79.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                // Null placeholder passed by ref to the setting converter; only the returned
                // setting is stored, and dummy is not read afterwards.
                Device.UserAuth.CAuthSetting dummy = null;

                destDeviceData.Authentication = new Device.CAuthentication();
                // _AppOption is dereferenced here, so it must be non-null whenever the source
                // carries Authentication.
                bool convertUserSelect = _AppOption.BulkFunctionConvertUserSelect; 
                destDeviceData.Authentication.AuthSetting = V67toV79.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dummy, convertUserSelect);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The user and track conversions both receive IsMonochrome; the user path also
                    // gets the full application option.
                    destDeviceData.Authentication.UserCollection = V67toV79.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    destDeviceData.Authentication.TrackCollection = V67toV79.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return destDeviceData;
        }
    }
}
