/*
 * Converts device data into the V727 object model. DevicetoV727 builds a separate V727 device
 * record by copying six identification properties. DataDatatoV727 assembles V727 device data from
 * a V71 source. It hands the address part to converters for abbreviated entries, group entries and
 * program keys, and the authentication part to setting, user and track converters, which also
 * receive the application options and the monochrome flag. Each sub-collection is converted only
 * when the source has it, so missing parts stay at the defaults of the new objects.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV71.Device;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using Value71 = DRADEVIO.bt.psa.v4.DataObjectV71;
using ValueV727 = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V71toV727
{
    /// <summary>
    /// バージョン7.1からバージョン7.27へのデータ変換:本体情報
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// データ情報を現行バージョンに変換する
        /// </summary>
        public static ValueV727.CDevice DevicetoV727(ValueV727.CDevice _Device)
        {

            // The result is a new instance, and any property not listed here keeps the default of
            // a freshly constructed CDevice.
            return new ValueV727.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };    
        }
        public static ValueV727.Device.CDeviceData DataDatatoV727(Value71.Device.CDeviceData _DeviceData, CAppOption _AppOption , bool IsMonochrome )
        {
            // 送信先情報
            var _deviceData = new ValueV727.Device.CDeviceData();
            // Address is created even when the source has none, so the result always carries an
            // address container; Authentication, by contrast, stays unset when the source lacks
            // it.
            _deviceData.Address = new ValueV727.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    _deviceData.Address.AbbrCollection =  Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _deviceData.Address.GroupAbbrCollection =  Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _deviceData.Address.ProgramKeyCollection =  Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // ユーザー認証
            if (_DeviceData.Authentication != null)
            {
                ValueV727.Device.UserAuth.CAuthSetting authsetting = null;
                _deviceData.Authentication = new ValueV727.Device.CAuthentication();
                // _AppOption must be non-null whenever the source has authentication data, because
                // it is dereferenced here and passed on to the user converter.
                var convertUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // authsetting starts as null and is passed by ref, which leaves the converter to
                // supply the target object; the returned value becomes the new AuthSetting.
                _deviceData.Authentication.AuthSetting =  UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authsetting, convertUserSelect);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    _deviceData.Authentication.UserCollection =  UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _deviceData.Authentication.TrackCollection =  UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            
            return _deviceData;
        }
    }
}
