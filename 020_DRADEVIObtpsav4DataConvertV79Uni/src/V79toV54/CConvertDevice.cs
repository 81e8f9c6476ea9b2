/*
 * Converts version 79 device objects into version 54 objects. DeviceToV54 copies six identity
 * fields into a new device. DataDataToV54 builds new device data and fills its address and
 * authentication parts. It hands each v79 collection that is not null to a helper for that kind of
 * item, and passes the application option and the monochrome flag to the user and track helpers. A
 * part that is null in the source is left as the new v54 objects default it.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV54
{
    public class CConvertDevice
    {
        #region メソッド

        /// <summary>
        /// v79のDeviceをv54の型へ変換
        /// </summary>
        public static DataObjectV54.CDevice DeviceToV54(DataObjectV79.CDevice _Device)
        {
            DataObjectV54.CDevice V54device = new DataObjectV54.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };

            return V54device;
        }

        /// <summary>
        /// バージョン変換
        /// v79 => v54
        /// </summary>
        public static DataObjectV54.Device.CDeviceData DataDataToV54(DataObjectV79.Device.CDeviceData _DeviceData, CAppOption _AppOption, Boolean IsMonochrome)
        {
            DataObjectV54.Device.CDeviceData V54device = new DataObjectV54.Device.CDeviceData();

            // The v54 Address is always created, even when the source has none, so the result
            // always has a non-null Address. Authentication below is only assigned when the source
            // has one.
            V54device.Address = new DataObjectV54.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    V54device.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    V54device.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    V54device.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                // V54AuthSetting starts as null and goes to the helper by ref. The helper's return
                // value, not this local, is what gets stored.
                DataObjectV54.Device.UserAuth.CAuthSetting V54AuthSetting = null;
                V54device.Authentication = new DataObjectV54.Device.CAuthentication();
                // _AppOption is read only when the source has authentication data, so a null
                // option fails only in that case.
                bool UserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // The source AuthSetting is passed without a null check, unlike the user and track
                // collections below.
                V54device.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref V54AuthSetting, UserSelect);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    V54device.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // IsMonochrome reaches only the track conversion in this method.
                    V54device.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }

            return V54device;
        }
        #endregion
    }
}
