/*
 * Maps V30 device objects onto their V722 counterparts. DevicetoV722 builds a new device by
 * copying six identity fields. DataDatatoV722 builds new device data with an address container
 * that is always present, then hands each sub-part that exists to its own converter. Abbreviations
 * go to CAbbr, the auth setting to CAuthSetting, users to CUser together with the app options, and
 * tracks to CTrack.
 */
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.Address;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth;

using DRADEVIO.bt.psa.v4.DataObjectV722;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722
{
    /// <summary>
    /// デバイス情報を保持するクラスの変換
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
		/// デバイスの変換
		/// </summary>
		/// <param name="_Device">変換前デバイス情報</param>
		/// <returns>CDevice</returns>
        public static CDevice DevicetoV722(DRADEVIO.bt.psa.v3.DataObjectV30.CDevice _Device)
        {
            CDevice lSendDevice;

            // Each field is assigned as it stands, with no conversion, into a newly created V722
            // device.
            lSendDevice = new CDevice()
            {
                FWVersion       = _Device.FWVersion,
                HostAddress     = _Device.HostAddress,
                MacAddress      = _Device.MacAddress,
                ModelName       = _Device.ModelName,
                SysName         = _Device.SysName,
                SysObjectId     = _Device.SysObjectId,
            };

            return lSendDevice;
        }

        /// <summary>
		/// 機器データの変換
		/// </summary>
		/// <param name="source">変換対象</param>
		/// <param name="oAppOption">アプリケーションオプション情報オブジェクト</param>
		/// <param name="IsMonochrome">モノクロ機判定</param>
		/// <returns>CDeviceData</returns>
        public static CDeviceData DataDatatoV722(DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData source,
                                                 DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption,
                                                 bool IsMonochrome)
        {
            CDeviceData lSendDeviceData;

            lSendDeviceData = new CDeviceData();
            // Address is created even when source.Address is null, so callers always get a
            // non-null address. Its AbbrCollection stays at the CAddress default when there is
            // nothing to convert.
            lSendDeviceData.Address = new CAddress();
            if (source.Address != null)
            {
                if (source.Address.AbbrCollection != null)
                {
                    lSendDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
                }
            }
            // When the source has no authentication part, Authentication keeps whatever a new
            // CDeviceData holds.
            if (source.Authentication != null)
            {
                // Passing a null ref makes ConvertItem create a fresh auth setting, which it also
                // returns. IsMonochrome is used only by this call.
                DRADEVIO.bt.psa.v4.DataObjectV722.Device.UserAuth.CAuthSetting tAuthSetting = null;
                lSendDeviceData.Authentication = new CAuthentication();
                lSendDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref tAuthSetting, IsMonochrome);

                if (source.Authentication.UserCollection != null)
                {
                    // Only the user converter receives the app options.
                    lSendDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }
                if (source.Authentication.TrackCollection != null)
                {
                    lSendDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V30toV722.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }
            return lSendDeviceData;
        }
    }
}
