/*
 * Builds V727 device objects from their V34 counterparts. DevicetoV727 copies six identification
 * fields into a fresh CDevice. DataDatatoV727 creates a new CDeviceData and always gives it an
 * Address container. It hands the address book and, when present, the authentication settings,
 * users and card tracks to the matching per-type converters in the V34toV727 namespace. Only the
 * user converter receives the application options.
 */
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V34toV727
{
    /// <summary>
    /// まるっと
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// まるっと
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DataObjectV727.CDevice DevicetoV727(
            DRADEVIO.bt.psa.v4.DataObjectV34.CDevice _Device)
        {
            // Only these six values are carried over; every other member of the new CDevice keeps
            // the value it starts with.
            DataObjectV727.CDevice _oNewDevice = new CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
            return _oNewDevice;
        }

        /// <summary>
        /// 機器設定用CDeviceDataオブジェクト生成処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData DataDatatoV727(
                DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData source, CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData _oNewDevice = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.CDeviceData();

            // アドレス帳情報
            _oNewDevice.Address = new DataObjectV727.Device.CAddress();
            // The Address container above is created even when the source has none, so Address is
            // never null in the result, while its AbbrCollection is assigned only when both source
            // levels are non-null.
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                _oNewDevice.Address.AbbrCollection =
                    DataConvertV727.UnityToUnity.V34toV727.Address.CAbbr.
                                CreateCollection(source.Address.AbbrCollection);
            }

            // ユーザ認証関連情報
            if (source.Authentication != null)
            {
                // 認証機能全般
                DataObjectV727.Device.UserAuth.CAuthSetting oNewAuthSetting = null;

                _oNewDevice.Authentication = new DataObjectV727.Device.CAuthentication();
                // The destination is passed as a ref variable holding null, and the method's
                // return value is what gets stored, so AuthSetting comes from the return and not
                // from oNewAuthSetting.
                _oNewDevice.Authentication.AuthSetting =
                    DataConvertV727.UnityToUnity.V34toV727.UserAuth.CAuthSetting.
                                ConvertItem(source.Authentication.AuthSetting, ref oNewAuthSetting);

                // ユーザ情報
                if (source.Authentication.UserCollection != null)
                {
                    // This is the only converter in the method that receives oAppOption; the
                    // address, auth-setting and track converters take just the source data.
                    _oNewDevice.Authentication.UserCollection =
                        DataConvertV727.UnityToUnity.V34toV727.UserAuth.CUser.
                                    CreateCollection(source.Authentication.UserCollection, oAppOption);
                }

                // カードユーザID情報
                if (source.Authentication.TrackCollection != null)
                {
                    _oNewDevice.Authentication.TrackCollection =
                        DataConvertV727.UnityToUnity.V34toV727.UserAuth.CTrack.
                                    CreateCollection(source.Authentication.TrackCollection);
                }
            }
            return _oNewDevice;
        }
    }
}
