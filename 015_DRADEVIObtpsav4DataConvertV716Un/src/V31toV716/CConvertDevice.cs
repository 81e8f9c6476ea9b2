/*
 * Builds V7.1.6 device objects from their V3.1 counterparts. DevicetoV716 copies six identity
 * fields into a new object. DataDatatoV716 creates a new device-data object and always gives it an
 * Address, which gets an abbreviation collection only when the source has one. It converts the
 * authentication part only when the source has it, and passes each sub-part to the converters in
 * the V31toV716 namespace. The application options reach only the user conversion.
 */
using DRADEVIO.bt.psa.v4.DataObjectV716.Device;
using V31DataDO = DRADEVIO.bt.psa.v3.DataObjectV31;
using V716DataDO = DRADEVIO.bt.psa.v4.DataObjectV716;


namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V31toV716
{
    /// <summary>
    /// デバイスクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// デバイスクラスをコンバートを行います
        /// </summary>
        /// <param name="_Device">コンバート対象の本体情報クラス</param>
        public static V716DataDO.CDevice DevicetoV716(V31DataDO.CDevice _Device)
        {
            // The source device must not be null, since its properties are read without a check.
            // The result is a new object each call, so the source is never modified.
            return new V716DataDO.CDevice()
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
        /// 設定情報をコンバートを行います
        /// </summary>
        /// <param name="source">コンバート対象の設定情報クラス</param>
        /// <param name="oAppOption">アプリケーションオプション設定情報</param>
        public static DataObjectV716.Device.CDeviceData DataDatatoV716(V31DataDO.Device.CDeviceData source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DataObjectV716.Device.CDeviceData objMyReturn = new DataObjectV716.Device.CDeviceData();

            // Address is created even when the source has none, so callers of the result can read
            // Address without a null check. AbbrCollection then keeps whatever the constructor
            // gives it.
            objMyReturn.Address = new DataObjectV716.Device.CAddress();
            if ((source.Address != null) &&
                (source.Address.AbbrCollection != null))
            {
                objMyReturn.Address.AbbrCollection = V31toV716.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            // With no source authentication, Authentication on the result is left as the
            // constructor set it.
            if (source.Authentication != null)
            {
                // Starts null and is passed by reference, so the converter gets no existing target
                // object to fill.
                DataObjectV716.Device.UserAuth.CAuthSetting objDest = null;
                objMyReturn.Authentication = new DataObjectV716.Device.CAuthentication();
                // AuthSetting is passed on without a null check, unlike the user and track
                // collections below.
                objMyReturn.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref objDest);
                if (source.Authentication.UserCollection != null)
                {
                    // The application option object is forwarded only here; the track conversion
                    // does not receive it.
                    objMyReturn.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }
                if (source.Authentication.TrackCollection != null)
                {
                    objMyReturn.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }

            return objMyReturn;
        }
    }
}
