/*
 * Converts V30 device objects to their V50 forms. DeviceToV50 copies a device's identity fields
 * into a new object. DataDataToV50 builds new device data in which authentication is the only
 * converted part. It hands authentication to the UserAuth converters for the auth setting, users
 * and tracks, and the app option reaches only the user conversion.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV50
{
    /// <summary>
    /// Device情報を変換するクラス
    /// </summary>
    public class CConvertDevice
    {
        #region 共通メソッド
        /// <summary>
        /// Device情報オブジェクトを変換
        /// </summary>
        /// <param name="_Device">変換前情報</param>
        /// <returns>変換後情報</returns>
        public static DataObjectV50.CDevice DeviceToV50(DataObjectV30.CDevice _Device)
        {
            // Builds a fresh V50 device on each call and leaves the source unchanged; a null
            // source throws on the first property read.
            DataObjectV50.CDevice _DeviceV50;
            _DeviceV50 = new DataObjectV50.CDevice();
            _DeviceV50.FWVersion = _Device.FWVersion;
            _DeviceV50.HostAddress = _Device.HostAddress;
            _DeviceV50.MacAddress = _Device.MacAddress;
            _DeviceV50.ModelName = _Device.ModelName;
            _DeviceV50.SysName = _Device.SysName;
            _DeviceV50.SysObjectId = _Device.SysObjectId;

            return _DeviceV50;
        }

        /// <summary>
        /// Data情報オブジェクトを変換
        /// </summary>
        /// <param name="source">変換前情報</param>
        /// <param name="oAppOption">アプリケーションオプション情報</param>
        /// <returns>変換後情報</returns>
        public static DataObjectV50.Device.CDeviceData DataDataToV50(DataObjectV30.Device.CDeviceData source, CAppOption oAppOption)
        {
            DataObjectV50.Device.CDeviceData destData;
            destData = new DataObjectV50.Device.CDeviceData();

            // Without source authentication, the result keeps whatever Authentication the new
            // CDeviceData holds by construction, and nothing else from the source is carried over.
            if ((source.Authentication != null))
            {
                // Passed as a null ref target, so the setting converter is given no existing
                // object to fill.
                DataObjectV50.Device.UserAuth.CAuthSetting destAuthSetting = null;
 
                destData.Authentication = new DataObjectV50.Device.CAuthentication();

                // 認証設定情報を変換
                destData.Authentication.AuthSetting = DataConvertV711.UnityToUnity.V30toV50.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref destAuthSetting);

                // ユーザー情報を変換
                if ((source.Authentication.UserCollection != null))
                {
                    // The user list and the track list each stay unset when the matching source
                    // list is null, rather than becoming empty.
                    destData.Authentication.UserCollection = DataConvertV711.UnityToUnity.V30toV50.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }

                // トラック情報を変換
                if ((source.Authentication.TrackCollection != null))
                {
                    destData.Authentication.TrackCollection = DataConvertV711.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }

            return destData;
        }
        #endregion
    }
}
