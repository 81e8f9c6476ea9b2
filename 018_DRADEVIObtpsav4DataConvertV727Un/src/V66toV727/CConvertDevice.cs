/*
 * Converts a device and its device data into new objects of the target version. DevicetoV727
 * copies six identity properties into a fresh object. DataDatatoV727 builds a new device-data
 * object and hands each source list that is present to its own converter; a list that is null in
 * the source stays unset. The application option and the monochrome flag are used only in the
 * authentication part, where they go to the setting, user and track converters.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66toV727.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using CV727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using CV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66toV727
{
    /// <summary>
    /// デバイスクラスを変換します。
    /// </summary>
    public class CConvertDevice
    {
        #region Unityに投げる時

        /// <summary>
        /// デバイスクラスを変換します。
        /// </summary>
        /// <param name="_Device">本バージョンのデバイスクラス</param>
        /// <returns>変換した15.7のデバイスクラス</returns>
        public static CDevice DevicetoV727(CDevice _Device)
        {
            // Only these six properties are carried over to the new object, and the input object
            // is only read.
            return new CDevice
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
        /// 指定したデバイスデータクラスを変換します。
        /// </summary>
        /// <param name="_DeviceData">本バージョンのデバイスデータ</param>
        /// <param name="_AppOption">アプリケーションオプションクラス</param>
        /// <param name="IsMonochrome">モノクロモデルフラグ</param>
        /// <returns>変換した15.7のデバイスデータクラス</returns>
        public static CV727.CDeviceData DataDatatoV727(CV66.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            // Every call builds a new result object, and the source device data is only read.
            CV727.CDeviceData _DeviceData727 = new CV727.CDeviceData();
            // 宛先
            _DeviceData727.Address = new CV727.CAddress();
            // The Address object is created even when the source has none, so the result always
            // has a non-null Address. Each of its lists stays unset unless the matching source
            // list exists.
            if (_DeviceData.Address != null)
            {
                // 宛先短縮リスト
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _DeviceData727.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                // グループ短縮リスト
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _DeviceData727.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                // プログラムキーリスト
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _DeviceData727.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // ユーザー認証データ
            if (_DeviceData.Authentication != null)
            {
                // This variable starts as null and is passed by ref. What gets stored on the
                // result is the return value of ConvertItem, not this variable.
                CV727.UserAuth.CAuthSetting _AuthSetting = null;

                _DeviceData727.Authentication = new CV727.CAuthentication();
                // 認証状態データ
                bool _IsConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // The BulkFunctionConvertUserSelect flag is read from the application option here
                // and passed to the setting converter.
                _DeviceData727.Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref _AuthSetting, _IsConvertUserSelect);

                // ユーザーリスト
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Unlike the track list, the user conversion also receives the whole
                    // application option along with the monochrome flag.
                    _DeviceData727.Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                // 部門リスト
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _DeviceData727.Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            // Authentication stays null on the result whenever the source had no authentication
            // data.
            return _DeviceData727;
        }
        #endregion
    }
}
