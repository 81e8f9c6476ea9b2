/*
 * Builds V79 device data from older device data. DataDatatoV79 converts the address book and the
 * user authentication sections, handing each non-null source collection to its own section
 * converter and storing the result. DevicetoV79 makes a field-by-field copy of a device's identity
 * values. The two methods share no state and can be called in any order.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV611.Device;
using Address = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79.Address;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V611toV79
{
    public class CConvertDevice
    {
        /// <summary>
        /// 機種情報処理
        /// </summary>
        /// <param name="_Device">機種情報</param>
        /// <returns>機種情報変換後データ</returns>
        public static DataObjectV79.CDevice DevicetoV79(DataObjectV79.CDevice _Device)
        {
            // The result is a separate instance from the argument. Only these six identity fields
            // are carried over, and any other member of CDevice keeps the new object's default.
            return new DataObjectV79.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }


        /// <summary>
        /// 機種情報変換
        /// </summary>
        /// <param name="_DeviceData">変換前データモデル</param>
        /// <param name="_AppOption">アプリケーションオプション</param>
        /// <param name="IsMonochrome">モノクロ機かどうか</param>
        /// <returns>機種情報変換後データモデル</returns>
        public static DataObjectV79.Device.CDeviceData DataDatatoV79(CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            // The result is filled section by section, and each source section is checked for null
            // first, so a missing input section triggers no conversion call.
            var _DevDeviceData = new DataObjectV79.Device.CDeviceData();

            // アドレス帳
            _DevDeviceData.Address = new DataObjectV79.Device.CAddress();
            // The Address container is created even when the source has no address book, so the
            // result always carries an Address. Each collection inside it is converted only when
            // present, and otherwise stays as the new CAddress sets it.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DevDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DevDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DevDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // 利用者認証
            if (_DeviceData.Authentication != null)
            {
                // Unlike Address, Authentication is only created when the source has one;
                // otherwise it stays as the new CDeviceData initialises it.
                _DevDeviceData.Authentication = new DataObjectV79.Device.CAuthentication();
                // destAuthSetting starts as null and is passed by ref to CAuthSetting.ConvertItem,
                // and the method's return value is what gets stored in AuthSetting.
                DataObjectV79.Device.UserAuth.CAuthSetting destAuthSetting = null;
                // The app option's BulkFunctionConvertUserSelect flag is what the auth-setting
                // conversion receives as IsSameUser.
                bool IsSameUser = _AppOption.BulkFunctionConvertUserSelect;
                _DevDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref destAuthSetting, IsSameUser);   //共通設定

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The user and track conversions both receive IsMonochrome, but only the user
                    // conversion also receives the full app options.
                    _DevDeviceData.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);       //ユーザー設定
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DevDeviceData.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);     //部門設定
                }
            }
            return _DevDeviceData;
        }

    }
}
