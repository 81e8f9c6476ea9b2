/*
 * Converts a V79 device record and its device data into V53 objects. DeviceToV53 copies six
 * identity fields into a new CDevice. DataDataToV53 builds a new CDeviceData and hands the address
 * book collections and the authentication data to per-type converters in the V79toV53 namespace.
 * It also passes the app options and the monochrome restriction on to the user and track
 * converters.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV53 {
    using System;
    using System.Text;
    using DRADEVIO.bt.psa.v4.DataObjectV53;
    using DRADEVIO.bt.psa.v4.DataObjectV53.Device;
    using DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth;
    using CDataObjV79 = DRADEVIO.bt.psa.v4.DataObjectV79;
    using CDataObjInterface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
    
    /// <summary>装置データ変換機能
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>V79CDeviceデータからV53CDeviceデータへ変換
        /// </summary>
        /// <param name="_Device">元のCDeviceデータ</param>
        /// <returns>変換後のCDeviceデータ</returns>
        public static CDevice DeviceToV53(CDataObjV79.CDevice _Device) {
            // Only these six properties are carried over, and _Device must not be null.
            CDevice newDevice = new CDevice() {
                HostAddress = _Device.HostAddress,
                SysObjectId = _Device.SysObjectId,
                SysName = _Device.SysName,
                ModelName = _Device.ModelName,
                MacAddress = _Device.MacAddress,
                FWVersion = _Device.FWVersion
            };
            return newDevice;
        }
        
        
        /// <summary>DeviceDataデータ変換
        /// </summary>
        /// <remarks>他にデバイスから取得したデータ項目がある場合、それに合わせてここを拡張する。</remarks>
        /// <param name="_DeviceData">変換元CDeviceDataデータ</param>
        /// <param name="_AppOption">AppOptionデータ</param>
        /// <param name="IsMonochrome">カラー単価の機能制限(true:機能制限ON、false:制限OFF)</param>
        /// <returns>変換したDeviceDataデータ</returns>
        public static CDeviceData DataDataToV53(CDataObjV79.Device.CDeviceData _DeviceData, CDataObjInterface.AppOption.CAppOption _AppOption, bool IsMonochrome) {
            CDeviceData retDeviceData = new CDeviceData();
            // 短縮データ
            retDeviceData.Address = new CAddress();
            // Address is assigned a new CAddress before this check, so the result always has an
            // address container, even when the source has none. Each collection is left as the new
            // CAddress sets it when its source collection is null.
            if (_DeviceData.Address != null) {
                if (_DeviceData.Address.AbbrCollection != null) {
                    retDeviceData.Address.AbbrCollection = DataConvertV79.UnityToUnity.V79toV53.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null) {
                    retDeviceData.Address.GroupAbbrCollection = DataConvertV79.UnityToUnity.V79toV53.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null) {
                    retDeviceData.Address.ProgramKeyCollection = DataConvertV79.UnityToUnity.V79toV53.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // 認証データ
            if (_DeviceData.Authentication != null) {
                // auth starts as null and is passed by reference to the setting converter; this
                // method does not read it again.
                CAuthSetting        auth    = null;
                retDeviceData.Authentication = new CAuthentication();
                // The bulk-convert user-select option becomes the flag given to the auth setting
                // converter. _AppOption is dereferenced only inside this block, so it is read only
                // when the source has authentication data.
                bool                blIsCost = _AppOption.BulkFunctionConvertUserSelect;
                retDeviceData.Authentication.AuthSetting = DataConvertV79.UnityToUnity.V79toV53.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref auth, blIsCost);
                if (_DeviceData.Authentication.UserCollection != null) {
                    retDeviceData.Authentication.UserCollection = DataConvertV79.UnityToUnity.V79toV53.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null) {
                    // IsMonochrome goes only to the track converter, not to the user or setting
                    // converters.
                    retDeviceData.Authentication.TrackCollection = DataConvertV79.UnityToUnity.V79toV53.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }

            // When the source has no Authentication, the result keeps whatever the new CDeviceData
            // set for it.
            return retDeviceData;
        }
    }
}
