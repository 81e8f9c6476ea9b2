/*
 * Converts version-3.0 device objects into their V727 counterparts. DevicetoV727 copies a device's
 * identity fields. DataDatatoV727 builds device data by handing the address abbreviations and the
 * authentication settings, users and tracks to the per-area converters in the Address and UserAuth
 * namespaces.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV727
{
    /// <summary>
    /// デバイスマネージャーとプラグインのDataObject変換を行うクラス
    /// </summary>
    public class CConvertDevice
    {
        #region キャストから
        public static v4.DataObjectV727.CDevice DevicetoV727(v3.DataObjectV30.CDevice _Device)
        {
            // Builds a new V727 device on every call and copies the six identity values one to
            // one. _Device is dereferenced directly, so passing null throws a
            // NullReferenceException.
            return new v4.DataObjectV727.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };

        }
        #endregion

        #region 本体から
        public static v4.DataObjectV727.Device.CDeviceData DataDatatoV727(v3.DataObjectV30.Device.CDeviceData source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            v4.DataObjectV727.Device.CDeviceData dest = new v4.DataObjectV727.Device.CDeviceData();
            
            // Address is always created, so the result's Address is never null even when the
            // source has none; only AbbrCollection depends on the source.
            dest.Address = new v4.DataObjectV727.Device.CAddress();
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                dest.Address.AbbrCollection = v4.DataConvertV727.UnityToUnity.V30toV727.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }
            // Authentication is left unset when the source has none. Otherwise users and tracks
            // are converted only when their collections exist, and oAppOption and IsMonochrome are
            // passed down to the converters that take them.
            if (source.Authentication != null)
            {
                // Passed as null so that ConvertItem creates a fresh setting object and stores it
                // back through the ref argument.
                DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth.CAuthSetting oAuthSetting = null;
                dest.Authentication = new v4.DataObjectV727.Device.CAuthentication();
                dest.Authentication.AuthSetting = v4.DataConvertV727.UnityToUnity.V30toV727.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref oAuthSetting, IsMonochrome);
                if (source.Authentication.UserCollection != null) {
                    dest.Authentication.UserCollection = v4.DataConvertV727.UnityToUnity.V30toV727.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }
                if (source.Authentication.TrackCollection != null)
                {
                    dest.Authentication.TrackCollection = v4.DataConvertV727.UnityToUnity.V30toV727.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }

            return dest;
        }
        #endregion
    }
}
