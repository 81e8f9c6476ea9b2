/*
 * Rebuilds V722 device data as V727 device data. Device identity fields are copied directly, and
 * each address-book, user and tracking collection is handed to its own V722→V727 converter.
 * DataDatatoV727 always creates an Address section, but creates an Authentication section only
 * when the source has one. It also reads one application option that is forwarded to the
 * authentication-setting conversion as IsNeedTrack.
 */
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V722toV727;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V722toV727
{
    public class CConvertDevice
    {
        //====================================================================
        //変換メソッド
        //====================================================================
        public static CDevice DevicetoV727(CDevice _Device)
        {
            // Builds a new object that copies only these six properties, so any other member of
            // the new instance keeps its default; _Device must be non-null.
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

        public static global::DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData DataDatatoV727(v4.DataObjectV722.Device.CDeviceData _DeviceData, v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            v4.DataObjectV727.Device.CDeviceData dest = new global::DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData();

            // Address is created even when the source has none, so callers always get a non-null
            // Address; each collection stays unset when its source collection is null.
            dest.Address = new global::DRADEVIO.bt.psa.v4.DataObjectV727.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    dest.Address.AbbrCollection = v4.DataConvertV727.UnityToUnity.V722toV727.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    dest.Address.GroupAbbrCollection = v4.DataConvertV727.UnityToUnity.V722toV727.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    dest.Address.ProgramKeyCollection = v4.DataConvertV727.UnityToUnity.V722toV727.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // When the source has no Authentication, dest.Authentication keeps whatever the
            // constructor gave it and none of the user, track or setting converters run.
            if (_DeviceData.Authentication != null)
            {
                CAuthSetting destSetting = null;
                dest.Authentication = new global::DRADEVIO.bt.psa.v4.DataObjectV727.Device.CAuthentication();
                // _AppOption is read only inside this branch, so it must be non-null whenever the
                // source carries Authentication; its BulkFunctionConvertUserSelect flag is passed
                // on as IsNeedTrack.
                bool IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect;
                // destSetting starts null and is not read afterwards; the converter's return value
                // is what gets stored as the new AuthSetting.
                dest.Authentication.AuthSetting = v4.DataConvertV727.UnityToUnity.V722toV727.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref destSetting, IsNeedTrack);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Only the user and track conversions receive IsMonochrome; the address
                    // conversions above do not take it.
                    dest.Authentication.UserCollection = v4.DataConvertV727.UnityToUnity.V722toV727.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    dest.Authentication.TrackCollection = v4.DataConvertV727.UnityToUnity.V722toV727.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return dest;
        }
    }
}
