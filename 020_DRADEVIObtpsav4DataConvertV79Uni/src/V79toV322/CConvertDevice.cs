/*
 * Builds V322 device objects from V79 ones. DeviceToV322 copies six identity fields.
 * DataDataToV322 assembles a new CDeviceData section by section and calls the converters of the
 * V79toV322 Address and UserAuth namespaces only for source parts that are non-null. The
 * application options are passed into the authentication and user conversions.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV322;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV322.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV322.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV322
{
    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceのデータ型を変更する
        /// </summary>
        /// <param name="_Device">変更前のデータ</param>
        /// <returns>変更後のデータ</returns>
        public static CDevice DeviceToV322(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {
            // Only these six properties are set; everything else on the new CDevice keeps what its
            // constructor gives.
            CDevice device = new CDevice();
            device.FWVersion = _Device.FWVersion;
            device.HostAddress = _Device.HostAddress;
            device.MacAddress = _Device.MacAddress;
            device.ModelName = _Device.ModelName;
            device.SysName = _Device.SysName;
            device.SysObjectId = _Device.SysObjectId;
            return device;
        }

        /// <summary>
        /// CDeviceDataのデータ型を変更する
        /// </summary>
        /// <param name="_DeviceData">変更前のデータ</param>
        /// <returns>変更後のデータ</returns>
        public static CDeviceData DataDataToV322(DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            CDeviceData deviceData = new CDeviceData();

            // The Address section is always created, even when the source has none, so callers get
            // an empty CAddress rather than none. Each collection is converted only when its
            // source collection exists.
            deviceData.Address = new CAddress();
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
                // authSetting starts null, so ConvertItem is given no existing object and its
                // return value becomes the new AuthSetting.
                DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting authSetting = null;
                deviceData.Authentication = new CAuthentication();
                // _AppOption is read only inside this branch, so it must be non-null whenever the
                // source carries Authentication; the Address conversion does not use it.
                bool bconvert = _AppOption.BulkFunctionConvertUserSelect;
                deviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting, bconvert);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    deviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    deviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }
            // Authentication is left as the new CDeviceData has it when the source has none,
            // unlike Address, which is always created.
            return deviceData;
        }
    }
}
