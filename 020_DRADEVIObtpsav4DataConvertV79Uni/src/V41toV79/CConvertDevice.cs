/*
 * Converts one device record and its settings data from the V41 object model to the V79 model.
 * DevicetoV79 copies six identity fields one to one. DataDatatoV79 builds a new V79 container and
 * passes each non-null address and authentication collection to its own converter. Only the user
 * conversion receives the application options.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V41toV79.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V41toV79.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V41toV79
{
    public class CConvertDevice
    {

        #region デバイスデータ
        /// <summary>
        /// デバイスデータの解析のみ。
        /// </summary>
        /// <returns></returns>
        public static DataObjectV79.CDevice DevicetoV79(DataObjectV41.CDevice _Device)
        {
            // No null check is made here, so a null _Device throws NullReferenceException on the
            // first property read.
            return new DataObjectV79.CDevice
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
        /// 機器設定データ（アドレス情報、認証情報）を変換する
        /// </summary>
        /// <param name="_DeviceData">機器設定データ（アドレス情報、認証情報）</param>
        /// <param name="oAppOption">アプリケーションオプション情報</param>
        /// <returns>変換した機器設定データ</returns>
        public static DataObjectV79.Device.CDeviceData DataDatatoV79(DataObjectV41.Device.CDeviceData _DeviceData, CAppOption oAppOption)
        {
            var deviceData = new DataObjectV79.Device.CDeviceData();
            // The V79 Address object is always created, so the result carries an address section
            // even when the source has none; only collections present in the source replace its
            // contents.
            deviceData.Address = new DataObjectV79.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null) deviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                if (_DeviceData.Address.GroupAbbrCollection != null) deviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                if (_DeviceData.Address.ProgramKeyCollection != null) deviceData.Address.ProgramKeyCollection = DataConvertV79.UnityToUnity.V41toV79.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
            }
            if (_DeviceData.Authentication != null)
            {
                // authSetting starts null and is passed by reference, but the property is set from
                // ConvertItem's return value rather than from this local.
                DataObjectV79.Device.UserAuth.CAuthSetting authSetting = null;
                // Authentication is only built when the source has one; otherwise the V79 property
                // keeps whatever the CDeviceData constructor gave it.
                deviceData.Authentication = new DataObjectV79.Device.CAuthentication();
                deviceData.Authentication.AuthSetting = DataConvertV79.UnityToUnity.V41toV79.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Only the user collection receives oAppOption; the other converters take just
                    // the source collection.
                    deviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null) deviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
            }

            return deviceData;
        }

        #endregion
    }
}
