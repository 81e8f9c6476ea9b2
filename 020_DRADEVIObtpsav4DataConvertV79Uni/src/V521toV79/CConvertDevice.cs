/*
 * Converts a V521 device model and its device data into V79 objects. DevicetoV79 copies six
 * identity properties into a new CDevice. DataDatatoV79 builds a new CDeviceData and passes each
 * non-null source part to a converter class: the address book, group and program key collections,
 * then the authentication setting, users and tracks. The app option goes only to the user
 * converter, and the monochrome flag goes to the user and track converters.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V521toV79.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V521toV79.Address;
using V521 = DRADEVIO.bt.psa.v4.DataObjectV521;
using V79CAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CAuthSetting;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V521toV79
{
    /// <summary>
    /// 変換クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// デバイスモデルを変換する
        /// </summary>
        /// <param name="_Device">変換するデバイスモデル</param>
        /// <returns>変換後のデバイスモデル</returns>
        public static CDevice DevicetoV79(V521.CDevice _Device)
        {
            // Only these six identity values are copied from the source. Every other member of the
            // new CDevice keeps the value its initialisation gives it.
            CDevice _Convert = new CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress, 
                MacAddress = _Device.MacAddress, 
                ModelName = _Device.ModelName, 
                SysName = _Device.SysName, 
                SysObjectId = _Device.SysObjectId
            };

            return _Convert;
        }

        /// <summary>
        /// デバイスデータを変換する
        /// </summary>
        /// <param name="_DeviceData">変換するデバイスデータ</param>
        /// <param name="_AppOption">変換対象のアプリケーションオプション</param>
        /// <param name="IsMonochrome">変換対象のプラグインが白黒機かどうか</param>
        /// <returns>変換して取得した対象プラグイン向けデバイスデータ</returns>
        public static CDeviceData DataDatatoV79(V521.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            CDeviceData dataDevice = new CDeviceData();
            // Address is created even when the source has none, so the result always has a
            // non-null Address. Any collection whose source part is null is left as the new
            // CAddress holds it.
            dataDevice.Address = new CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    dataDevice.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    dataDevice.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    dataDevice.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // Unlike Address, Authentication stays unset on the result when the source has no
            // authentication data.
            if (_DeviceData.Authentication != null)
            {
                // temp starts as null and is not read afterward. The converted setting is taken
                // from the return value of ConvertItem.
                V79CAuthSetting temp = null;
                dataDevice.Authentication = new CAuthentication();
                // AuthSetting is passed without the null check that the user and track collections
                // below receive.
                dataDevice.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref temp);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users are the only part given the application option as well as the
                    // monochrome flag.
                    dataDevice.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    dataDevice.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return dataDevice;
        }
    }
}
