/*
 * Builds the V79 device objects from their older counterparts. DevicetoV79 copies the six basic
 * identity fields one to one, and DataDatatoV79 assembles a new device-data object by handing the
 * address-book and user-authentication parts to per-type converters. Address is always created,
 * even when the source has none, while Authentication is created only when the source has one.
 * Each collection is converted only when its source collection is non-null, so a missing one
 * leaves the destination as the new container initialises it. The application option reaches only
 * the user conversion, and the monochrome flag only the track conversion.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V422toV79.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V422toV79.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V422toV79
{
    /// <summary>
    /// DataObjectV422→DataObjectV79変換クラス (プラグイン記憶変換用)
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// DataObjectV422：デバイス基本情報クラスの変換
        /// </summary>
        /// <param name="_Device">変換元オブジェクト</param>
        /// <returns>CDevice</returns>
        public static CDevice DevicetoV79(DataObjectV422.CDevice _Device)
        {
            // コピー元からの変換
            CDevice oDevice = new CDevice();
            oDevice.FWVersion = _Device.FWVersion;
            oDevice.HostAddress = _Device.HostAddress;
            oDevice.MacAddress = _Device.MacAddress;
            oDevice.ModelName = _Device.ModelName;
            oDevice.SysName = _Device.SysName;
            oDevice.SysObjectId = _Device.SysObjectId;

            return oDevice;
        }

        /// <summary>
        /// DataObjectV422：デバイスデータの変換
        /// </summary>
        /// <param name="_DeviceData">変換元オブジェクト</param>
        /// <param name="oAppOption">オプションアプリケーション情報</param>
        /// <returns>CDeviceData</returns>
        public static DataObjectV79.Device.CDeviceData DataDatatoV79(DataObjectV422.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV79.Device.CDeviceData oDeviceData = new DataObjectV79.Device.CDeviceData();

            //----------------------------------
            //  アドレス帳
            //----------------------------------
            oDeviceData.Address = new CAddress();

            // Address was assigned before this check so callers always get an address object; with
            // a null source Address it holds only what the CAddress constructor sets.
            if (_DeviceData.Address != null)
            {
                // アドレス情報
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    oDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                // グループアドレス情報
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    oDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                // プログラムキー情報
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    oDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }


            //----------------------------------
            //  ユーザ認証
            //----------------------------------
            if (_DeviceData.Authentication != null)
            {
                oDeviceData.Authentication = new CAuthentication();

                // 認証設定
                DataObjectV79.Device.UserAuth.CAuthSetting oAuthSetting = null;
                // The auth setting is converted even when the source setting is null; the
                // converter receives a local that starts as null, and its return value, not that
                // local, is what gets stored.
                oDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref oAuthSetting);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // ユーザー認証情報
                    oDeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // 部門管理情報
                    oDeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            // When the source Authentication is null, the result's Authentication stays as the new
            // CDeviceData left it.
            return oDeviceData;
        }
    }
}
