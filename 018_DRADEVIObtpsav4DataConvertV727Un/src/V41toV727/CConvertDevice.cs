/*
 * Converts V41 device records into V727 ones. DevicetoV727 copies six identity fields of a device
 * into a new CDevice. DataDatatoV727 builds a new CDeviceData by handing each present address-book
 * and authentication collection to its per-type converter. Both methods are static and keep no
 * state, so they can be called in any order. A null argument makes the first member access throw
 * NullReferenceException.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V41 = DRADEVIO.bt.psa.v4.DataObjectV41;
using Device = DRADEVIO.bt.psa.v4.DataObjectV727.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V41toV727
{
    /// <summary>
    /// データ変換を行うクラス
    /// </summary>
    public class CConvertDevice
    {
        #region DevicetoV4

        #region DevicetoV4
        /// <summary>
        /// CDeviceをV4のCDeviceに変換する
        /// </summary>
        /// <param name="_Device">CDevice</param>
        /// <returns>CDevice</returns>
        public static CDevice DevicetoV727(V41.CDevice _Device)
        {
            // CDeviceをV4のCDeviceに変換する
            CDevice ConvertedDevice;
           
                // 変換先のCDeviceを定義
                ConvertedDevice = new CDevice();

                // ファームウェアバージョン
                ConvertedDevice.FWVersion = _Device.FWVersion;
                // ホストアドレス
                ConvertedDevice.HostAddress = _Device.HostAddress;
                // MAC
                ConvertedDevice.MacAddress = _Device.MacAddress;
                // モデル名
                ConvertedDevice.ModelName = _Device.ModelName;
                // デバイス名
                ConvertedDevice.SysName = _Device.SysName;
                // OBJECTID
                ConvertedDevice.SysObjectId = _Device.SysObjectId;

            // The result is a newly created object; the V41 device is only read.
            return ConvertedDevice;
            
        }
        #endregion

        #endregion

        #region DataToV4

        #region DataDatatoV4
        /// <summary>
        /// CDeviceDataをV4のCDeviceDataに変換する
        /// </summary>
        /// <param name="_DeviceData">CDeviceData</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>CDeviceData</returns>
        public static Device.CDeviceData DataDatatoV727(V41.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            // CDeviceをV4のCDeviceに変換する
            Device.CDeviceData destDeviceData = new Device.CDeviceData();

            // アドレス帳
            destDeviceData.Address = new Device.CAddress();
            // The destination Address is created even when the source has none, so the result
            // always has a non-null Address. Each collection below is converted only when its
            // source collection is non-null; otherwise it stays as the CAddress constructor leaves
            // it.
            if (_DeviceData.Address != null) {
                if (_DeviceData.Address.AbbrCollection != null) {
                    // アドレス帳情報
                    destDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null) {
                    // グループアドレス帳情報
                    destDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null) {
                    // 案内ディレクトリ
                    destDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // ユーザー認証
            if (_DeviceData.Authentication != null) {
                // A null holder is passed by ref, so the converter gets no existing object to
                // fill. Whatever it writes back through this variable is not read afterwards.
                Device.UserAuth.CAuthSetting oOriginalAuthSettingCh = null;
                destDeviceData.Authentication = new Device.CAuthentication();
                destDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref oOriginalAuthSettingCh);

                // Only the user collection receives oAppOption; the track collection is converted
                // without it.
                if (_DeviceData.Authentication.UserCollection != null) {
                    // ユーザー情報
                    destDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null) {
                    // トラック情報
                    destDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            // When the source Authentication is null, the result's Authentication is not created
            // here and stays at the CDeviceData default.
            return destDeviceData;
        }
        #endregion

        #endregion
    }
}
