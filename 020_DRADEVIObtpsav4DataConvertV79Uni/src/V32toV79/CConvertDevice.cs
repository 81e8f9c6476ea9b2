/*
 * Converts driver device data from the v3.2 object model into the v7.9 model. DevicetoV79 copies
 * the device identity values one to one. DataDatatoV79 builds a new v7.9 device-data object and
 * passes its address book and user-authentication parts to the V32toV79 Address and UserAuth
 * converters. Each part is converted only when its v3.2 counterpart is present, and the
 * application options reach only the user-list conversion.
 */
using V3 = DRADEVIO.bt.psa.v3;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using MDC = DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79
{
    /// <summary>
    /// ドライバのデータの変換クラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス情報変換メソッド
        /// </summary>
        /// <param name="_Device">デバイス情報構造体(v3.2)</param>
        /// <returns>デバイス情報構造体(v7.9)</returns>
        /// <history>
        /// 標準2.0
        /// 2009/05/21 初版作成
        /// </history>
        static public V79.CDevice DevicetoV79(V3.DataObjectV32.CDevice _Device)
        {
            // Only these six identity values are carried over; every other member of the new
            // object keeps whatever its constructor sets. A null _Device throws
            // NullReferenceException on the first read.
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
        /// デバイスデータ変換メソッド
        /// </summary>
        /// <param name="source">デバイスデータ構造体(v3.2)</param>
        /// <returns>デバイスデータ構造体(v7.9)</returns>
        /// <history>
        /// 標準2.0
        /// 2009/05/21 初版作成
        /// </history>
        static public MDC.CDeviceData DataDatatoV79(V3.DataObjectV32.Device.CDeviceData source, CAppOption oAppOption)
        {
            MDC.CDeviceData device = new MDC.CDeviceData();

            // The v7.9 address container is created even when the source has no address data, so
            // device.Address is never left unassigned here; its abbreviation list is filled only
            // by the branch below.
            device.Address = new V79.Device.CAddress();
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                // 簡易アドレス帳リストの変換
                device.Address.AbbrCollection = V32toV79.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            // ユーザー認証
            if (source.Authentication != null)
            {
                // temp starts as null, so no existing v7.9 setting object is handed to ConvertItem
                // by reference; the returned value is what gets stored.
                DataObjectV79.Device.UserAuth.CAuthSetting temp = null; 
                // The authentication container must exist before its AuthSetting, UserCollection
                // and TrackCollection members are assigned below; when source.Authentication is
                // null it is not created at all.
                device.Authentication = new V79.Device.CAuthentication();
                device.Authentication.AuthSetting = v4.DataConvertV79.UnityToUnity.V32toV79.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref temp);

                // ユーザーリストの変換
                if (source.Authentication.UserCollection != null)
                {
                    // oAppOption is used only here; the setting and track conversions do not
                    // receive it.
                    device.Authentication.UserCollection = V32toV79.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }

                // 権限グループリストの変換（ドライバV3.2 --> 本体V7では本体V4へ変更）
                if (source.Authentication.TrackCollection != null)
                {
                    device.Authentication.TrackCollection = V32toV79.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }

            return device;
        }   
    }
}
