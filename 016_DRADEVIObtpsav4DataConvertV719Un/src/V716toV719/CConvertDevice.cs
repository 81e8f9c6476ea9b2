/*
 * Converts V716 device data into the V719 data objects. DevicetoV719 copies the six identification
 * fields into a fresh object. DataDatatoV719 assembles a new device-data object section by
 * section, handing each address and authentication collection to its converter in the Address and
 * UserAuth namespaces. The application options and monochrome flag are read only while the
 * authentication section is converted, and a null source collection is not passed to its
 * converter.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716.Device;
using DRADEVIO.bt.psa.v4.DataObjectV719;
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V716toV719
{
    /// <summary>
    /// 装置情報変換クラスの定義
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// Device to V719
        /// </summary>
        public static CDevice DevicetoV719(
            CDevice _Device)
        {
            // Only these six fields are carried over; any other member of the result keeps the
            // value a new object starts with.
            return new CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        /// <summary>
        /// Device Data to V719
        /// </summary>
        public static DataObjectV719.Device.CDeviceData DataDatatoV719(
            DataObjectV716.Device.CDeviceData _DeviceData,
            v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption,
            bool IsMonochrome)
        {
            // The result is always a new object; the source is only read by this method.
            var oRetDeviceData = new DataObjectV719.Device.CDeviceData();

            // The address section is created even when the source has none, so a null source
            // Address yields an empty address section rather than a null one. Authentication
            // below, by contrast, is left unset in that case.
            oRetDeviceData.Address = new DataObjectV719.Device.CAddress();
            // Each of the three address collections is checked and converted on its own, so a null
            // abbreviation list does not stop group abbreviations or program keys from being
            // converted.
            if (_DeviceData.Address != null)
            {
                // 短縮
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    oRetDeviceData.Address.AbbrCollection
                    = Address.CAbbr.CreateCollection(
                        _DeviceData.Address.AbbrCollection);
                }
                // グループ短縮コレクション
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    oRetDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                // プログラムキーコレクション
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    oRetDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication is created only when the source has it, and this branch is the only
            // place that reads _AppOption or IsMonochrome.
            if (_DeviceData.Authentication != null)
            {
                // Starts as null and is passed by ref, so ConvertItem may fill it in; it is not
                // read again in this method.
                DataObjectV719.Device.UserAuth.CAuthSetting oSettingInfo = null;
                oRetDeviceData.Authentication = new DataObjectV719.Device.CAuthentication();

                // The option's BulkFunctionConvertUserSelect value is forwarded as the IsNeedTrack
                // argument of the setting conversion.
                bool IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect;
                // AuthSetting is handed over without its own null check here, unlike the two
                // collections below.
                oRetDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(
                    _DeviceData.Authentication.AuthSetting, ref oSettingInfo, IsNeedTrack);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users receive both the options and the monochrome flag, while tracks below
                    // receive only the flag.
                    oRetDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(
                        _DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);

                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    oRetDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(
                        _DeviceData.Authentication.TrackCollection, IsMonochrome);

                }
            }
            return oRetDeviceData;
        }
    }
}
