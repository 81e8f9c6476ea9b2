/*
 * Converts device data from the V512s object model into the V79 model. DevicetoV79 copies a
 * device's identifying fields into a new CDevice. DataDatatoV79 builds a new CDeviceData and hands
 * each address-book collection and authentication part that is present to the matching Address or
 * UserAuth converter. Both methods are static, share no state and may be called in any order.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V512stoV79 {
    /// <summary>
    /// デバイス情報の変換を行うクラス
    /// </summary>
    public class CConvertDevice {

        /// <summary>
        /// デバイス情報の変換
        /// </summary>
        /// <param name="_Device">変換したいUnityData</param>
        /// <returns>変換済みのデバイス情報</returns>
        public static CDevice DevicetoV79(DataObjectV512s.CDevice _Device) {

            // Only these six fields are copied; every other CDevice member keeps whatever the
            // constructor gives it.
            CDevice _ConvertDevice = new CDevice();
            _ConvertDevice.FWVersion = _Device.FWVersion;
            _ConvertDevice.HostAddress = _Device.HostAddress;
            _ConvertDevice.MacAddress = _Device.MacAddress;
            _ConvertDevice.ModelName = _Device.ModelName;
            _ConvertDevice.SysName = _Device.SysName;
            _ConvertDevice.SysObjectId = _Device.SysObjectId;
            return _ConvertDevice;
        }

        /// <summary>
        /// アドレス・ユーザー情報の変換
        /// </summary>
        /// <param name="_DeviceData">変換したいUnityData</param>
        /// <param name="oAppOption">プラグインコンポーネントに渡される固有情報</param>
        /// <param name="IsMonochrome">カラー複合機であるかどうか(true:モノクロ/false:カラー)</param>
        /// <returns>変換済みのアドレス帳・ユーザー情報</returns>
        public static CDeviceData DataDatatoV79(
            DataObjectV512s.Device.CDeviceData _DeviceData,
            CAppOption oAppOption,
            bool IsMonochrome) {

            CDeviceData _ConvertDeviceData = new CDeviceData();

            // The address object is created whether or not the source has one, so the result's
            // Address is not null even when the source's is. Each collection below is filled only
            // when its source collection exists; otherwise it keeps the CAddress default.
            _ConvertDeviceData.Address = new CAddress();
            if (_DeviceData.Address != null) {
                if (_DeviceData.Address.AbbrCollection != null) {
                    _ConvertDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null) {
                    _ConvertDeviceData.Address.GroupAbbrCollection =
                        Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null) {
                    _ConvertDeviceData.Address.ProgramKeyCollection =
                        Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // When the source has no Authentication, the result keeps the CDeviceData default for
            // it rather than an empty CAuthentication.
            if (_DeviceData.Authentication != null) {
                _ConvertDeviceData.Authentication = new CAuthentication();
                // oSetting starts as null and is passed by reference; the value stored is the one
                // ConvertItem returns. AuthSetting has no null check of its own and is converted
                // whenever Authentication exists.
                CAuthSetting oSetting = null;
                _ConvertDeviceData.Authentication.AuthSetting =
                    UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref oSetting);

                if (_DeviceData.Authentication.UserCollection != null) {
                    // Users receive the plugin options and tracks receive the monochrome flag;
                    // these are the only uses of the oAppOption and IsMonochrome parameters.
                    _ConvertDeviceData.Authentication.UserCollection =
                        UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null) {
                    _ConvertDeviceData.Authentication.TrackCollection =
                        UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return _ConvertDeviceData;
        }
    }
}
