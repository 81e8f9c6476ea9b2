/*
 * Converts device records from the version 3.4 object model into version 7.9 objects. DevicetoV79
 * copies six identity properties into a new target device. DataDatatoV79 always creates a fresh
 * target with an Address object. It then fills the abbreviation collection, authentication
 * setting, user collection and track collection only when the matching source parts are non-null,
 * handing each to the converters in the Address and UserAuth namespaces. Only the user conversion
 * receives the application options.
 */
using DRADEVIO.bt.psa.v4.DataObjectV34.Device;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption; 

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V34toV79
{
    public class CConvertDevice
    {
        public static V79.CDevice DevicetoV79(DRADEVIO.bt.psa.v4.DataObjectV34.CDevice _Device)
        {
            // Only these six properties carry over; every other member of the new object keeps the
            // value its constructor gives.
            V79.CDevice oDevice = new V79.CDevice();
            oDevice.FWVersion = _Device.FWVersion;
            oDevice.HostAddress = _Device.HostAddress;
            oDevice.MacAddress = _Device.MacAddress;
            oDevice.ModelName = _Device.ModelName;
            oDevice.SysName = _Device.SysName;
            oDevice.SysObjectId = _Device.SysObjectId;

            return oDevice;
        }

        /// <summary>
        /// 機器データ変換(Ver3.4 → Ver7.9)
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="oAppOption">アプリケーション基本設定</param>
        /// <returns>変換後データ</returns>
        public static V79.Device.CDeviceData DataDatatoV79(CDeviceData source,
            CAppOption oAppOption)
        {
            V79.Device.CDeviceData ret = new V79.Device.CDeviceData();
            // 機器情報
            {
                // Address is created even when the source has none, so callers always get a
                // non-null Address.
                ret.Address = new V79.Device.CAddress();
                if ((source.Address != null) && (source.Address.AbbrCollection != null))
                {
                    ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
                }
            }
            // ユーザー認証
            if (source.Authentication != null)
            {
                ret.Authentication = new V79.Device.CAuthentication();
                // Passing a null reference makes ConvertItem allocate the target setting, which it
                // also returns.
                V79.Device.UserAuth.CAuthSetting oAuth = null;
                // AuthSetting is read without a null check, so it must be present whenever
                // Authentication is.
                ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting,ref oAuth );
                if (source.Authentication.UserCollection != null)
                {
                    ret.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection,oAppOption);
                }
                if (source.Authentication.TrackCollection != null)
                {
                    ret.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }
            return ret;
        }
    }
}
