/*
 * Builds V719 device objects from V32 ones. DevicetoV719 copies six identity properties into a new
 * CDevice. DataDatatoV719 assembles a new V719 device data object by passing the address book to
 * the address CAbbr converter, and the authentication setting, users and track data to the
 * UserAuth converters.
 */
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V32toV719.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V32toV719.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V32toV719
{
    public class CConvertDevice
    {

        /// <summary>
        /// デバイス情報
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static CDevice DevicetoV719(DRADEVIO.bt.psa.v3.DataObjectV32.CDevice _Device)
        {
            // Only these six properties are carried over; any other member of the new CDevice
            // keeps its constructor value.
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
        /// 3.2ユーザー情報・7.1ユーザー情報に変換を行います(ファイル削除、フル取得）。
        /// </summary>
        /// <param name="source">3.2ユーザー情報</param>
        /// <param name="oAppOption"></param>
        /// <returns>7.1ユーザー情報</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData DataDatatoV719(DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData source, CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData V719Device = new DataObjectV719.Device.CDeviceData();
            // アドレス帳情報
            V719Device.Address = new DataObjectV719.Device.CAddress();
            // Address is always created, but AbbrCollection is only assigned when the source has
            // both an address and a collection; otherwise it keeps whatever the new CAddress
            // holds.
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                V719Device.Address.AbbrCollection = DataConvertV719.UnityToUnity.V32toV719.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            // ユーザー認証情報
            if (source.Authentication != null)
            {
                // setting starts as null so the converter receives no existing target, and the
                // value it returns is what gets stored. The source AuthSetting itself is not
                // null-checked before the call.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting setting = null;
                
                V719Device.Authentication = new DataObjectV719.Device.CAuthentication();
                // ユーザー認証
                V719Device.Authentication.AuthSetting = DataConvertV719.UnityToUnity.V32toV719.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref setting);
                
                // Users and tracks are each converted only when present, so a missing collection
                // leaves the matching V719 property at its default instead of failing.
                if (source.Authentication.UserCollection != null)
                {
                    V719Device.Authentication.UserCollection =
                        DataConvertV719.UnityToUnity.V32toV719.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);

                }

                if (source.Authentication.TrackCollection != null)
                {
                    V719Device.Authentication.TrackCollection = DataConvertV719.UnityToUnity.V32toV719.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }

            return V719Device;
        }
    }

}
