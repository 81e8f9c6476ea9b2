/*
 * Builds 7.11 device objects from 3.0 device objects. DevicetoV711 copies six identifying fields
 * into a new CDevice. DataDatatoV711 assembles a CDeviceData by handing each source section that
 * is present to its own converter: address abbreviations go to CAbbr, the auth setting to
 * CAuthSetting.ConvertItem, users to CUser together with the app option, and tracks to CTrack. A
 * missing source section leaves the matching destination part at its default, and the returned
 * object is always a new instance.
 */
using DRADEVIO.bt.psa.v3.DataObjectV30;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device;
using DRADEVIO.bt.psa.v4.DataObjectV711;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.Address;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711
{
    public class CConvertDevice
    {
        /// <summary>
		/// DeviceデータをDeviceV4データに変換します
		/// </summary>
		/// <param name="_Device">Image3.0形デバイスデータ</param>
		/// <returns>Image4.0形デバイスデータ</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.CDevice DevicetoV711(DRADEVIO.bt.psa.v3.DataObjectV30.CDevice _Device)
        {
            return new DRADEVIO.bt.psa.v4.DataObjectV711.CDevice()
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
        /// DeviceDataをDeviceDataV4データに変換します。
        /// </summary>
        /// <param name="source">Image3.0形DeviceData</param>
        /// <param name="oAppOption">旧ユーザー認証情報取得用インターフェイス</param>
        /// <param name="IsMonochrome">モノクロ機フラグ</param>
        /// <returns>Image4.0形DeviceData</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData DataDatatoV711(DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData source, CAppOption oAppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData dest = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData();
            // The address container is always created, so dest.Address is non-null even when the
            // source has no address data; only its AbbrCollection depends on the source.
            dest.Address = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CAddress();
            if ((source.Address != null))
            {
                if (source.Address.AbbrCollection != null)
                {
                    dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V30toV711.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
                }
            }
            // Without a source authentication section, dest.Authentication keeps its constructor
            // value and none of the three converters below runs.
            if ((source.Authentication != null))
            {
                //認証デバイスから取得した台数分異なるCAuthenticationのデータが取得できないため、クリアしてから格納する
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting oAuthSetting = null;
                dest.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CAuthentication();
                // ConvertItem receives a null setting by ref, so it allocates a fresh one and also
                // stores it in oAuthSetting; each call of this method therefore gets its own
                // setting object.
                dest.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref oAuthSetting, IsMonochrome);
                if ((source.Authentication.UserCollection != null))
                {
                    // The app option reaches only the user converter; the setting and track
                    // conversions do not receive it.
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
