/*
 * Builds version-77 device objects from version-79 ones. DevicetoV77 copies six identification
 * values into a new object. DataDatatoV77 creates a new device-data object and always gives it an
 * address container. It fills each address collection present on the source through the address
 * converters. When the source has authentication data, it builds an authentication object whose
 * auth setting, users and tracks come from the UserAuth converters. A collection missing on the
 * source stays unset on the result.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV77
{
    /// <summary>
    /// OS 装置データの変換クラス
    /// </summary>
    public class CConvertDevice
    {
        #region 装置データ

        /// <summary>
        /// Device   V79->V77
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static bt.psa.v4.DataObjectV77.CDevice DevicetoV77(bt.psa.v4.DataObjectV79.CDevice _Device)
        {
            // A null _Device throws NullReferenceException; each value is copied as it is with no
            // conversion.
            return new bt.psa.v4.DataObjectV77.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };

        }

        #endregion
        #region 論理構成情報

        /// <summary>
        /// DeviceData   V79->V77
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static bt.psa.v4.DataObjectV77.Device.CDeviceData DataDatatoV77(bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            var _DeviceDataV77 = new bt.psa.v4.DataObjectV77.Device.CDeviceData();

            // Address is created even when the source has none, so callers find a non-null Address
            // on the result, though its collections may stay unset.
            _DeviceDataV77.Address = new DataObjectV77.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DeviceDataV77.Address.AbbrCollection = UnityToUnity.V79toV77.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DeviceDataV77.Address.GroupAbbrCollection = UnityToUnity.V79toV77.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DeviceDataV77.Address.ProgramKeyCollection = UnityToUnity.V79toV77.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Without source authentication data, the result keeps whatever Authentication the new
            // V77 object starts with.
            if (_DeviceData.Authentication != null)
            {
                //[V79]認証モードしか持っていないので、Valueはなし。
                //かつnullに出来ないので、必ず値が入る
                //※旧[V79]装置Wizardのとき、個別のインスタンスを用意しなかったとのこと

                _DeviceDataV77.Authentication = new DataObjectV77.Device.CAuthentication();
                // The bulk user-select option becomes the IsNeedTrack flag, which decides how
                // ConvertItem maps a UserSelect track mode.
                var temp_IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect;
                // Passing a null holder makes ConvertItem create a fresh V77 setting; the returned
                // object is what gets stored on the authentication.
                bt.psa.v4.DataObjectV77.Device.UserAuth.CAuthSetting temp_AuthSetting = null;

                //認証一括設定
                _DeviceDataV77.Authentication.AuthSetting = UnityToUnity.V79toV77.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref temp_AuthSetting,temp_IsNeedTrack);


                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // User conversion also receives the application options, and track conversion
                    // below receives them together with IsMonochrome.
                    _DeviceDataV77.Authentication.UserCollection = UnityToUnity.V79toV77.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection,_AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DeviceDataV77.Authentication.TrackCollection = UnityToUnity.V79toV77.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }

            }

            return _DeviceDataV77;
        }

        #endregion
    }
}
