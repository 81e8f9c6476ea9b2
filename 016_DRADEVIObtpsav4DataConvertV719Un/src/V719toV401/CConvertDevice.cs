/*
 * Builds v4.0.1 device objects from v7.19 ones. DeviceToV401 copies the device's identifying
 * fields. DataDataToV401 assembles the address and authentication parts by handing each sub-part
 * to the converter classes under Address and UserAuth, and it skips any sub-part whose source is
 * null.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401
{
    public class CConvertDevice
    {
        #region 変換

        /// <summary>
        /// Copies only FWVersion, HostAddress, MacAddress, ModelName, SysName and SysObjectId;
        /// nothing else from the v7.19 device is carried over.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV401.CDevice DeviceToV401(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {
            DRADEVIO.bt.psa.v4.DataObjectV401.CDevice _Device401 = new v4.DataObjectV401.CDevice();

            _Device401.FWVersion = _Device.FWVersion;
            _Device401.HostAddress = _Device.HostAddress;
            _Device401.MacAddress = _Device.MacAddress;
            _Device401.ModelName = _Device.ModelName;
            _Device401.SysName = _Device.SysName;
            _Device401.SysObjectId = _Device.SysObjectId;

            return _Device401;
        }

        /// <summary>
        /// The result always has an Address object, even when the source has none. Authentication
        /// is set only when the source has one, so callers must expect a null Authentication.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData DataDataToV401(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData _DeviceData,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
        {
            // Starts null and is passed by ref into the authentication setting conversion.
            DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting authSetting = null;

            DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData _DestDeviceData = new v4.DataObjectV401.Device.CDeviceData();

            // 宛先回りの変換
            _DestDeviceData.Address = new v4.DataObjectV401.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                // 宛先
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // Only the single-address list goes through CreateCollection; the group and
                    // program-key lists go through Convert. A null source collection leaves the
                    // destination property as the new CAddress set it.
                    _DestDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                // グループ宛先
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DestDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                // プログラムキー
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DestDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // アクセス権回りの変換
            if (_DeviceData.Authentication != null)
            {
                _DestDeviceData.Authentication = new v4.DataObjectV401.Device.CAuthentication();

                // _AppOption is dereferenced here, so it must be non-null whenever the source has
                // Authentication; the whole option object is also passed to the user-list
                // conversion.
                bool bolConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;

                // 認証設定
                _DestDeviceData.Authentication.AuthSetting =
                    UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting, bolConvertUserSelect);

                // 保存ユーザー情報
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _DestDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                // トラック情報
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DestDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            return _DestDeviceData;
        }
        #endregion
	}
}
