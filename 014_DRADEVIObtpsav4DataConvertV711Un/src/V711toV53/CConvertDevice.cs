/*
 * Converts V711 device data objects into their V53 counterparts. DeviceToV53 copies six
 * identifying properties into a new V53 CDevice. DataDataToV53 builds a new V53 device-data object
 * and fills it in two independent branches. The address branch converts the abbreviated-dial,
 * group and program-key collections. The authentication branch converts the auth setting, users
 * and tracks, and hands the application options and the monochrome flag on to those helpers.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53.Address;
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV53
{
    /// <summary>
    /// 複合機固定データクラス
    /// ※編集対象
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 複合機データクラス（共通情報）
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DataObjectV53.CDevice DeviceToV53(DataObjectV711.CDevice _Device)
        {
            // -------------------------
            // 複合機（共通情報）
            // -------------------------
            DataObjectV53.CDevice retVal = new DataObjectV53.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return retVal;
        }
        /// <summary>
        /// 機能情報設定データ保存クラス
        /// </summary>
        public static DataObjectV53.Device.CDeviceData DataDataToV53(DataObjectV711.Device.CDeviceData _DeviceData,
            CAppOption _AppOption, bool IsMonochrome)
        {
            // The result is always a new object, so nothing from the source object graph is reused
            // at the top level.
            DataObjectV53.Device.CDeviceData deviceData = new DataObjectV53.Device.CDeviceData();

            // Address is created before any null check, so callers always get an address
            // container, empty when the source has no address. Authentication, in contrast, is
            // only assigned when the source has it.
            deviceData.Address = new DataObjectV53.Device.CAddress();
            // Each collection is converted only when the source collection is non-null, so a
            // missing source collection leaves the destination property at whatever the new
            // CAddress holds by default.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    deviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    deviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    deviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                deviceData.Authentication = new DataObjectV53.Device.CAuthentication();
                // Starts as null and is passed by ref so ConvertItem may assign it; its value is
                // not read again in this method.
                DataObjectV53.Device.UserAuth.CAuthSetting oldAuthSetting = null;
                // The user-select option from the application options is the only option value
                // passed to the setting conversion.
                bool convertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // Unlike the two collections below, AuthSetting has no null check and is converted
                // whenever Authentication exists.
                deviceData.Authentication.AuthSetting =
                    UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref oldAuthSetting, convertUserSelect);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    deviceData.Authentication.UserCollection =
                        UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome is used only by the track conversion; users receive the options
                    // alone.
                    deviceData.Authentication.TrackCollection =
                        UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }

            return deviceData;
        }
    }
}
