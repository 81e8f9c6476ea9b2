/*
 * Builds version-79 device objects from older device data. DevicetoV79 copies six identification
 * values into a fresh CDevice. DataDatatoV79 always creates an address section and fills its three
 * collections only where the source has them. It creates an authentication section only when the
 * source has one. Each collection goes to the matching converter in the V71toV79 Address and
 * UserAuth namespaces, and the application options and monochrome flag are passed on to the user
 * and track converters.
 */
using System;
using System.Text;
using DataObjectV71 = DRADEVIO.bt.psa.v4.DataObjectV71;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V71toV79
{
    /// <summary>
    /// デバイスデータコンバートクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// V71デバイスデータをV79デバイスデータに変換
        /// </summary>
        /// <param name="_Device">変換前デバイスデータ</param>
        /// <returns>変換後データ</returns>
        public static DataObjectV79.CDevice DevicetoV79(DataObjectV79.CDevice _Device)
        {
            // The result is a new instance; only these six values are carried over, and every
            // other member keeps what the constructor gives it.
            DataObjectV79.CDevice _ConvertDevice = new DataObjectV79.CDevice();
            _ConvertDevice.FWVersion = _Device.FWVersion;
            _ConvertDevice.HostAddress = _Device.HostAddress;
            _ConvertDevice.MacAddress = _Device.MacAddress;
            _ConvertDevice.ModelName = _Device.ModelName;
            _ConvertDevice.SysName = _Device.SysName;
            _ConvertDevice.SysObjectId = _Device.SysObjectId;
            return _ConvertDevice;
        }

        /// <summary>
        /// デバイスデータコンバート
        /// </summary>
        /// <param name="_DeviceData">Unity変換用DeviceData</param>
        /// <param name="_AppOption">アプリケーション設定情報</param>
        /// <param name="IsMonochrome">ユーザーの制限機能が白黒専用カラーアクセスかどうか</param>
        /// <returns>V79形式のデバイスデータ</returns>
        public static DataObjectV79.Device.CDeviceData DataDatatoV79(DataObjectV71.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            // Address is created even when the source has none, so callers always get a non-null
            // Address, while Authentication stays null when the source lacks it.
            DataObjectV79.Device.CDeviceData _ConvertDeviceData = new DataObjectV79.Device.CDeviceData();
            // アドレス帳
            _ConvertDeviceData.Address = new DataObjectV79.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _ConvertDeviceData.Address.AbbrCollection = V71toV79.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _ConvertDeviceData.Address.GroupAbbrCollection = V71toV79.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _ConvertDeviceData.Address.ProgramKeyCollection = V71toV79.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // 認証
            if (_DeviceData.Authentication != null)
            {
                // Passed by ref as null; the value stored in the result is the one ConvertItem
                // returns, not this local.
                DataObjectV79.Device.UserAuth.CAuthSetting _AuthSetting = null;
                _ConvertDeviceData.Authentication = new DataObjectV79.Device.CAuthentication();
                // _AppOption is read here, so it must be non-null whenever the source carries
                // authentication data; it is never touched when Authentication is null.
                bool tmp = _AppOption.BulkFunctionConvertUserSelect;
                _ConvertDeviceData.Authentication.AuthSetting = V71toV79.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting,ref _AuthSetting,tmp);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The user converter gets both the options and the monochrome flag, while the
                    // track converter below gets only the flag.
                    _ConvertDeviceData.Authentication.UserCollection = V71toV79.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection,_AppOption,IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _ConvertDeviceData.Authentication.TrackCollection = V71toV79.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return _ConvertDeviceData;
        }
    }
}
