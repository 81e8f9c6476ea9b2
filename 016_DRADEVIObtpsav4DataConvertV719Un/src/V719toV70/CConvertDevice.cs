/*
 * Converts V719 device objects into their V70 counterparts. DevicetoV70 copies the six identity
 * fields of a device. DataDatatoV70 builds V70 device data by passing each address and
 * authentication part that is present to its own converter, and it threads the app options and the
 * monochrome flag through to the authentication converters. Both methods are static and keep no
 * state, so they can be called in any order.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70
{
    /// <summary>
    /// デバイスの変換を行うクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceインスタンスを、V70のCDeviceに変換します。
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DataObjectV70.CDevice DevicetoV70(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {
            // A new V70 object is built on each call, and only these six fields are carried over;
            // any other V70 members keep the values the V70 constructor gives them.
            DataObjectV70.CDevice _Devicev70 = new DataObjectV70.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
            return _Devicev70;
        }

        /// <summary>
        /// CDeviceDataインスタンスを、V70のコンポーネントに変換します。
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static DataObjectV70.Device.CDeviceData DataDatatoV70(DataObjectV719.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DataObjectV70.Device.CDeviceData deviceData = new DataObjectV70.Device.CDeviceData();
            // Address is always created, even when the source has none, so callers get a V70
            // address object in every case; each of its collections is replaced only when the
            // matching source collection is non-null.
            deviceData.Address = new DataObjectV70.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    deviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    deviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    deviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication, unlike Address, is created only when the source has one; otherwise
            // deviceData.Authentication keeps whatever the V70 constructor sets.
            if (_DeviceData.Authentication != null)
            {
                DataObjectV70.Device.UserAuth.CAuthSetting _AuthSettingv70 = null;
                deviceData.Authentication = new DataObjectV70.Device.CAuthentication();
                // AuthSetting is converted without a null check of its own, into a target passed
                // by ref as null, using the user's bulk-function selection from the options.
                deviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSettingv70, _AppOption.BulkFunctionConvertUserSelect);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    deviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // The monochrome flag reaches only the track conversion; users receive the
                    // whole option set instead.
                    deviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV70.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }
            return deviceData;
        }
    }
}
