/*
 * Converts V3.1 device objects into their V7.1.1 counterparts. DevicetoV711 builds a new device
 * object from six identity fields of the source, such as firmware version, host and MAC address.
 * DataDatatoV711 builds new device data and fills its address book and authentication sections by
 * handing each sub-collection to the matching V3.1-to-V7.1.1 converter in the Address and UserAuth
 * namespaces. The application option is passed only to the user collection converter.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.Address;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV711;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using SourceDevice = DRADEVIO.bt.psa.v3.DataObjectV31.CDevice;
using SourceDeviceData = DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData;
using DestAuthSetting = DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting;
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V31toV711
{
    /// <summary>
    /// 機器情報コンバートクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 機器情報をコンバート
        /// </summary>
        /// <param name="_Device">コンバート元機器情報</param>
        /// <returns>コンバート後機器情報</returns>
        public static CDevice DevicetoV711(SourceDevice _Device)
        {
            // A new object is returned on every call. Device fields not set in this initializer
            // keep the values the V7.1.1 constructor gives them. A null source throws
            // NullReferenceException.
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
        /// 機器データをコンバート
        /// </summary>
        /// <param name="source">コンバート元データ</param>
        /// <param name="oAppOption">アプリケーションオプション</param>
        /// <returns>コンバート後データ</returns>
        public static CDeviceData DataDatatoV711(SourceDeviceData source, CAppOption oAppOption)
        {
            CDeviceData dest = new CDeviceData();

            // Address is created even when the source has none, so the result always has an
            // address section. Its abbreviation collection is replaced only when the source has
            // both an address and a collection.
            dest.Address = new CAddress();
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                dest.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            if (source.Authentication != null)
            {
                DestAuthSetting objDestAuthSetting = null;
                dest.Authentication = new CAuthentication();
                // The setting variable is passed in as null, and the returned object becomes the
                // destination's AuthSetting. The user and track collections are converted only
                // when they are present; otherwise they stay as the new CAuthentication holds
                // them.
                dest.Authentication.AuthSetting = V31toV711.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref objDestAuthSetting);

                if (source.Authentication.UserCollection != null)
                {
                    dest.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }

                if (source.Authentication.TrackCollection != null)
                {
                    dest.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }
            return dest;
        }
    }
}
