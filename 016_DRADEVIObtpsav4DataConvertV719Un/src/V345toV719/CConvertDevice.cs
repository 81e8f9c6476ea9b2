/*
 * Turns V345 device objects into V719 ones. DevicetoV719 copies six identity properties into a new
 * CDevice. DataDatatoV719 builds a new V719 device data object: the address book goes through the
 * field-by-field CreateCollection path of the V345 CAbbr converter, and the authentication
 * setting, users and tracks go through the UserAuth converters.
 */
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719
{
    public class CConvertDevice
    {

        /// <summary>
        /// デバイス情報
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static CDevice DevicetoV719(DRADEVIO.bt.psa.v4.DataObjectV345.CDevice _Device)
        {
            // Only these six properties are copied; other members of the new CDevice keep their
            // constructor values.
            return new CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
        }

        /// <summary>
        /// 5.0ユーザー情報・7.1ユーザー情報に変換を行います(ファイル削除、フル取得）。
        /// </summary>
        /// <param name="source">5.0ユーザー情報</param>
        /// <param name="oAppOption"></param>
        /// <returns>7.1ユーザー情報</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData DataDatatoV719(DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData source, CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData V719Device = new DataObjectV719.Device.CDeviceData();
            // アドレス帳情報
            V719Device.Address = new DataObjectV719.Device.CAddress();
            // An Address object is created in every case, but its AbbrCollection is filled only
            // when the source has both an address and a collection. Because CreateCollection is
            // used, NotRegistered entries are left out of the result.
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                V719Device.Address.AbbrCollection = DataConvertV719.UnityToUnity.V345toV719.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            // ユーザー認証情報
            if (source.Authentication != null)
            {
                // No existing target is passed, and the value the converter returns is what is
                // stored; the source AuthSetting is not checked for null first.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting V719AuthSetting = null;
                
                V719Device.Authentication = new DataObjectV719.Device.CAuthentication();
                // ユーザー認証
                V719Device.Authentication.AuthSetting = DataConvertV719.UnityToUnity.V345toV719.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref V719AuthSetting);
                
                // Missing user or track collections are skipped rather than converted, which
                // leaves those V719 properties at their defaults. oAppOption is passed only to the
                // user conversion.
                if (source.Authentication.UserCollection != null)
                {
                    V719Device.Authentication.UserCollection = DataConvertV719.UnityToUnity.V345toV719.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }

                if (source.Authentication.TrackCollection != null)
                {
                    V719Device.Authentication.TrackCollection = DataConvertV719.UnityToUnity.V345toV719.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }

            return V719Device;
        }
    }

}
