/*
 * Builds V7.7 device objects from earlier device data. DevicetoV77 copies six identifying
 * properties into a new CDevice. DataDatatoV77 assembles a new CDeviceData by handing each
 * non-null source collection to the matching converter in the V613toV77 Address and UserAuth
 * namespaces. Collections that are null in the source stay unset in the result, except that an
 * empty Address container is always created. The option object drives two things: its bulk-convert
 * flag chooses how the authentication setting is converted, and it is passed on, with the
 * monochrome flag, to user conversion.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V613toV77.Address;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V613toV77.UserAuth;
using SourceDevice = DRADEVIO.bt.psa.v4.DataObjectV613.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V613toV77
{
    /// <summary>
    /// V6.13至V7.7设备转换
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 设备数据转换
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static CDevice DevicetoV77(CDevice _Device)
        {
            // Only these six properties are carried across; every other property of the new
            // CDevice keeps whatever its constructor gives it, so a property added to CDevice must
            // be listed here to survive the conversion.
            CDevice n_Device = new CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return n_Device;
        }

        /// <summary>
        /// 设备数据转换
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="IsMonochrome">是否为ｂｗ</param>
        /// <returns></returns>
        public static CDeviceData DataDatatoV77(SourceDevice.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            CDeviceData n_DeviceData = new CDeviceData();

            // The Address container is created before the null check, so callers always get a
            // non-null Address even when the source has none; its collections then stay at their
            // defaults.
            n_DeviceData.Address = new CAddress();
            #region 宛先
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    n_DeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    n_DeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    n_DeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion
            #region 验证
            // When the source has no authentication block, Authentication is not assigned and
            // _AppOption is never read, so a null option object only matters when authentication
            // data is present.
            if (_DeviceData.Authentication != null)
            {
                //验证内容V6-->V7
                DRADEVIO.bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting authSetting = null;
                n_DeviceData.Authentication = new CAuthentication();
                bool isAuthType = _AppOption.BulkFunctionConvertUserSelect;
                //验证类型：是否使用用户验证
                n_DeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting, isAuthType);

                // 用户控制
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    n_DeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                // 部门管理
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    n_DeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            #endregion
            return n_DeviceData;
        }
    }
}
