/*
 * Converts a V30 device description and its device data into new V50 objects. DeviceToV50 copies
 * six identity fields one to one. DataDataToV50 builds a new V50 data object and fills its
 * authentication part by passing the setting, user and track parts to their own converters.
 */
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV50.UserAuth;
using CDeviceData30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData;
using CDeviceData50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData;
using CDevice30 = DRADEVIO.bt.psa.v3.DataObjectV30.CDevice;
using CDevice50 = DRADEVIO.bt.psa.v4.DataObjectV50.CDevice;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV50
{
    /// <summary>
    /// デバイス情報変換
    /// </summary>
    public class CConvertDevice
    {
        #region DeviceInfo
        /// <summary>
        /// CDeviceをV50クラスに変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static CDevice50 DeviceToV50(CDevice30 _Device)
        {
            // A new V50 object is always created, so this method never writes to the caller's V30
            // object; a null argument throws on the first field read.
            CDevice50 objDevice = new CDevice50();
            objDevice.FWVersion = _Device.FWVersion;
            objDevice.HostAddress = _Device.HostAddress;
            objDevice.MacAddress = _Device.MacAddress;
            objDevice.ModelName = _Device.ModelName;
            objDevice.SysName = _Device.SysName;
            objDevice.SysObjectId = _Device.SysObjectId;
            return objDevice;
        }

        /// <summary>
        /// CDeviceDataをV50クラスに変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        public static CDeviceData50 DataDataToV50(CDeviceData30 source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            CDeviceData50 dest = new CDeviceData50();
            // When the source has no authentication, the result keeps whatever Authentication the
            // V50 constructor gives it, and none of the sub-converters run.
            if (source.Authentication != null)
            {
                // This is passed by ref as null, so the setting converter gets no existing object
                // to fill.
                DataObjectV50.Device.UserAuth.CAuthSetting tmpDestAuthSetting = null;
                dest.Authentication = new DataObjectV50.Device.CAuthentication();
                dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref tmpDestAuthSetting);

                // Each collection is converted only when it is present, and otherwise the
                // destination collection keeps its default; only the user conversion receives the
                // application options.
                if (source.Authentication.UserCollection != null)
                {
                    dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection,oAppOption);
                }
                if (source.Authentication.TrackCollection != null)
                {
                    dest.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }
            return dest;
        } 
	    #endregion
    }
}
