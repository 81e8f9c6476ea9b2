/*
 * Builds V422 device objects from V79 ones. DeviceToV422 copies six identity values of a device.
 * DataDataToV422 assembles the device data by handing each address and authentication part to its
 * converter. Abbreviated addresses go through CAbbr.CreateCollection, which drops NotRegistered
 * entries, and groups and program keys go through their Convert methods. The authentication
 * setting, users and tracks go through the UserAuth converters, with the application options
 * passed where those converters take them.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V422 = DRADEVIO.bt.psa.v4.DataObjectV422;
using V422Authentication = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV422
{
    public class CConvertDevice
    {
        #region "CDevice"

        /// <summary>
        /// 機器から親クラスを取得
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static V422.CDevice DeviceToV422(V79.CDevice _Device)
        {
            // A new V422 device is filled from the source, which must not be null because its
            // members are read directly.
            V422.CDevice cDevice = new V422.CDevice();

            ///// <summary>
            ///// ファームウェア バージョン
            ///// </summary>
            cDevice.FWVersion = _Device.FWVersion;

            ///// <summary>
            ///// IPアドレス
            ///// </summary>
            cDevice.HostAddress = _Device.HostAddress;

            ///// <summary>
            ///// MACアドレス
            ///// </summary>
            cDevice.MacAddress = _Device.MacAddress;

            ///// <summary>
            ///// 機種名
            ///// </summary>
            cDevice.ModelName = _Device.ModelName;

            ///// <summary>
            ///// システム名
            ///// </summary>
            cDevice.SysName = _Device.SysName;

            ///// <summary>
            ///// システム オブジェクト ID
            ///// </summary>
            cDevice.SysObjectId = _Device.SysObjectId;

            return cDevice;
        }

        /// <summary>
        /// 機器(2)から機器を取得
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <returns></returns>
        public static V422.Device.CDeviceData DataDataToV422(V79.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            V422.Device.CDeviceData cDevice = new V422.Device.CDeviceData();

            //Address
            cDevice.Address = new V422.Device.CAddress();
            // cDevice.Address is created even when the source has no Address, and each collection
            // is converted only when the source one is non-null; otherwise it keeps what a new
            // CAddress starts with.
            if (_DeviceData.Address != null)
            {
                if(_DeviceData.Address.AbbrCollection != null)
                    cDevice.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                if(_DeviceData.Address.GroupAbbrCollection != null)
                    cDevice.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                if (_DeviceData.Address.ProgramKeyCollection != null)
                    cDevice.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
            }

            //Authentication
            if (_DeviceData.Authentication != null)
            {
                V422Authentication.CAuthSetting cAuthSetting = null;
                // Authentication is created only when the source has one and is not assigned here
                // otherwise; _AppOption is read only on this path, so it must be non-null whenever
                // the source has authentication data.
                cDevice.Authentication = new V422.Device.CAuthentication();
                bool blBulkFunctionConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                cDevice.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref cAuthSetting, blBulkFunctionConvertUserSelect);

                // Users get the whole option object, while tracks get none.
                if (_DeviceData.Authentication.UserCollection != null)
                    cDevice.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                if (_DeviceData.Authentication.TrackCollection != null)
                    cDevice.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
            }

            return cDevice;
        }

        #endregion
    }
}
