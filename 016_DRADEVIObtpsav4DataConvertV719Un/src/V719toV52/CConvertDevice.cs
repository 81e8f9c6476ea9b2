/*
 * Converts V719 device objects into V52 device objects. DeviceToV52 copies six identification
 * properties into a new V52 CDevice. DataDataToV52 builds a V52 CDeviceData. It always gives the
 * result an address container, then fills the abbreviation, group and program-key collections and
 * the authentication setting, users and tracks. Each part is handed to a converter in the
 * V719toV52 Address and UserAuth namespaces, and only when the source part is not null. The
 * application options reach the auth-setting, user and track converters, and the monochrome flag
 * reaches only the track converter.
 */
using System;
using System.Text;

using _V719Address = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Address;
using _V719UserAuth = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.UserAuth;
using _V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using _V52UserAuth = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth;
using _V52 = DRADEVIO.bt.psa.v4.DataObjectV52;
using _AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using _V52Device = DRADEVIO.bt.psa.v4.DataObjectV52.Device;
using _V719Device = DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using static DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52
{
    /// <summary>
    /// 装置情報共通クラスV52へ変換処理クラス
    /// </summary>
    public class CConvertDevice
    {
        #region 装置情報
        /// <summary>
        /// CDeviceV52に変換する
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static _V52.CDevice DeviceToV52(_V719.CDevice _Device)
        {
            // Only these six properties are carried over; any other property of the V52 CDevice
            // keeps the value its constructor gives it.
            _V52.CDevice result = new _V52.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return (result);
        }
        #endregion

        #region 装置情報
        /// <summary>
        /// CDeviceDataV52に変換する
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static _V52.Device.CDeviceData DataDataToV52(_V719.Device.CDeviceData _DeviceData, _AppOption.CAppOption _AppOption, Boolean IsMonochrome)
        {

            _V52.Device.CDeviceData result = new _V52.Device.CDeviceData();
            // The address container is created even when the source has no Address. Callers
            // therefore always get a non-null Address, though its collections may stay unset.
            result.Address = new _V52Device.CAddress();

            // 宛先
            if (_DeviceData.Address != null)
            {
                // Each of the three collections is converted only when present in the source; a
                // missing one is left as the new CAddress holds it.
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // Abbreviations go through CreateCollection, while groups and program keys go
                    // through Convert.
                    result.Address.AbbrCollection = _V719Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    result.Address.GroupAbbrCollection = _V719Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    result.Address.ProgramKeyCollection = _V719Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // 認証
            if (_DeviceData.Authentication != null)
            {
                // The auth-setting converter receives this variable by reference, starting as
                // null. Whatever it holds afterwards is not used here; only the return value is
                // stored.
                _V52UserAuth.CAuthSetting desAuthSetting = null;
                // Authentication is created only when the source has one, so result.Authentication
                // stays at its constructor value otherwise.
                result.Authentication = new _V52Device.CAuthentication();
                bool _bUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // The source AuthSetting is passed without a null check, unlike the two
                // collections below. The user-select option decides part of how the converter maps
                // it.
                result.Authentication.AuthSetting = _V719UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref desAuthSetting, _bUserSelect);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users get the whole option object, so their conversion can depend on more
                    // options than the auth setting does.
                    result.Authentication.UserCollection = _V719UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // The monochrome flag is used only for tracks; none of the other conversions
                    // in this method receive it.
                    result.Authentication.TrackCollection = _V719UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }

            }
            return (result);
        }
        #endregion
    }
}
