/*
 * Builds V521 device objects from V711 ones. DeviceToV521 copies six identifying properties onto a
 * new device object. DataDataToV521 always creates a new address container and fills its
 * address-book, group and program-key collections only when the source has them. When the source
 * has authentication data, it also converts the auth setting and the user and track collections,
 * passing the app options and the monochrome flag on. Sections the source lacks are left
 * unassigned rather than raising errors.
 */
using System;
using System.Text;
using System.Security.Cryptography;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV521
{
    /// <summary>
    /// デバイスデータの変換を行うクラス
    /// </summary>
    public class CConvertDevice
    {
        #region パブリックメソッド
        /// <summary>
        /// 本体情報とデバイスデータの変換を行う
        /// </summary>
        /// <param name="_Device">デバイス情報</param>
        /// <returns>変換した情報</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV521.CDevice DeviceToV521(DRADEVIO.bt.psa.v4.DataObjectV711.CDevice _Device)
        {
            // Only firmware version, host address, MAC address, model name, system name and system
            // object ID are carried over. Anything else on the new device keeps its V521 default.
            DRADEVIO.bt.psa.v4.DataObjectV521.CDevice _NewDevice = new DataObjectV521.CDevice();
            _NewDevice.FWVersion = _Device.FWVersion;
            _NewDevice.HostAddress = _Device.HostAddress;
            _NewDevice.MacAddress = _Device.MacAddress;
            _NewDevice.ModelName = _Device.ModelName;
            _NewDevice.SysName = _Device.SysName;
            _NewDevice.SysObjectId = _Device.SysObjectId;
            return _NewDevice;
        }

        /// <summary>
        /// 本体情報とデバイスデータの変換を行う
        /// </summary>
        /// <param name="_DeviceData">デバイスデータ</param>
        /// <param name="_AppOption">AppOption情報</param>
        /// <param name="IsMonochrome">モノクロ機フラグ</param>
        /// <returns>変換されたデバイスデータ</returns>
        public static DataObjectV521.Device.CDeviceData DataDataToV521(DataObjectV711.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DataObjectV521.Device.CDeviceData _NewDeviceData = new DataObjectV521.Device.CDeviceData();
            // Address is always created, even when the source has none, so the result always has
            // an Address object while Authentication may stay unassigned.
            _NewDeviceData.Address = new DataObjectV521.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // Address-book entries go through CreateCollection, while group entries and
                    // program keys go through Convert.
                    _NewDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _NewDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _NewDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                // _AuthSetting starts as null and is passed by ref, and the value ConvertItem
                // returns is what is stored on the new authentication object.
                DataObjectV521.Device.UserAuth.CAuthSetting _AuthSetting = null;
                _NewDeviceData.Authentication = new DataObjectV521.Device.CAuthentication();
                _NewDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSetting);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The app options are passed to the user conversion, and the track conversion
                    // below also receives IsMonochrome.
                    _NewDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _NewDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }
            // Each call returns a new device-data object; the source object is only read, never
            // changed.
            return _NewDeviceData;
        }
        #endregion
    }
}
