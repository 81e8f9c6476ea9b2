/*
 * Converts device records into the V716 data model. DevicetoV716 builds a new V716 device by
 * copying six identity fields. DataDatatoV716 builds new device data from a V711 source and hands
 * each non-null address collection, the authentication setting, the users and the tracks to
 * per-type converters resolved from this namespace. The app option supplies the tracking flag for
 * the auth-setting conversion and is also passed to the user converter. The monochrome flag goes
 * to both the user and the track converters. Neither method keeps state, so calls can come in any
 * order.
 */
using _V716 = DRADEVIO.bt.psa.v4.DataObjectV716;
using _V716Device = DRADEVIO.bt.psa.v4.DataObjectV716.Device;
using _V716User = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth;
using _V716Address = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address;
using _V716Admin = DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting;

using _V711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using _V711Device = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using _V711User = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V711toV716
{
    using _V716DeviceData = DRADEVIO.bt.psa.v4.DataObjectV716.Device.CDeviceData;
    using _V716CAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting;
    /// <summary>
    /// クラス名：CConvertDevice
    /// クラス説明：DataObjectV711.CDeviceからDataObjectV716.CDeviceへの変換を行う
    /// 更新履歴：
    ///     2015.09.29  新規作成
    ///     V711 対応
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// メソッド名：DevicetoV716
        /// メソッド説明：V716からV716に変換を行う
        /// </summary>
        /// <param name="_Device">DataObjectV716.CDevice</param>
        /// <returns>DataObjectV716.CDevice</returns>
        public static _V716.CDevice DevicetoV716(_V716.CDevice _Device)
        {
            // The parameter is already a V716 device, so the result is a new V716 object carrying
            // only these six fields. Every other member keeps the value the CDevice constructor
            // gives it, and a null argument fails on the first field read.
            _V716.CDevice _DeviceV716 = new _V716.CDevice();
            _DeviceV716.FWVersion = _Device.FWVersion;
            _DeviceV716.HostAddress = _Device.HostAddress;
            _DeviceV716.MacAddress = _Device.MacAddress;
            _DeviceV716.ModelName = _Device.ModelName;
            _DeviceV716.SysName = _Device.SysName;
            _DeviceV716.SysObjectId = _Device.SysObjectId;

            return _DeviceV716;
        }

        /// <summary>
        /// メソッド名：DataDatatoV716
        /// メソッド説明：V711からV716の機器情報(Data部分)に変換を行う
        /// </summary>
        /// <param name="_DeviceData">DataObjectV711.Device.CDeviceData(移行前機器データ)</param>
        /// <param name="_AppOption">CAppOption(アプリケーションオプション)</param>
        /// <returns></returns>
        public static _V716Device.CDeviceData DataDatatoV716(
            _V711Device.CDeviceData _DeviceData,
            CAppOption _AppOption, bool IsMonochrome)
        {
            _V716Device.CDeviceData Data = new _V716Device.CDeviceData();
            // The address container is created unconditionally, so the result always has a
            // non-null Address even when the V711 source has none. Each collection inside it is
            // set only when its source collection is non-null; otherwise it keeps the CAddress
            // constructor value.
            Data.Address = new _V716Device.CAddress();
            // アドレス帳データ
            if (_DeviceData.Address != null)
            {
                // 短縮アドレスリスト
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    Data.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    Data.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    Data.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // 認証データ
            if (_DeviceData.Authentication != null)
            {
                // This starts null and is passed by ref so the setting converter can hand back an
                // auth-setting object it creates; it is not read again in this method.
                _V716CAuthSetting valueAuthSetting = null;
                // Authentication appears in the result only when the source has it; otherwise it
                // keeps whatever the CDeviceData constructor sets.
                Data.Authentication = new _V716Device.CAuthentication();
                // The app option is first dereferenced here, inside the authentication branch, and
                // its flag is forwarded as the tracking argument of the auth-setting conversion.
                bool IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect;
                Data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref valueAuthSetting, IsNeedTrack);

                // ユーザー情報
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users receive both the app option and the monochrome flag, while the track
                    // conversion below receives only the flag.
                    Data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                // 部課アカウント情報
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    Data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return Data;
        }
    }
}
