/*
 * Converts device records from the V3.0 object model to the V7.16 one. DevicetoV716 copies six
 * identity fields into a new V7.16 CDevice. DataDatatoV716 builds a new CDeviceData and hands the
 * address abbreviations and the authentication block to the Address.CAbbr, UserAuth.CAuthSetting,
 * CUser and CTrack converters. Source parts that are null are skipped, so those members keep
 * whatever the new V7.16 objects were constructed with.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716
{
    /// <summary>
    /// V3.0 → V7.16 コンバートクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// _Device must be non-null, because every property in the initializer is read from it and
        /// the first read would throw NullReferenceException.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV716.CDevice DevicetoV716(DRADEVIO.bt.psa.v3.DataObjectV30.CDevice _Device)
        {
            return new DRADEVIO.bt.psa.v4.DataObjectV716.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        // V30 -> V716に変換
        public static DRADEVIO.bt.psa.v4.DataObjectV716.Device.CDeviceData DataDatatoV716(DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData source,CAppOption oAppOption, bool IsMonochrome)
        {

            // The result is always a new object, and nothing from source is reused by reference
            // here except what the collection converters return.
            DRADEVIO.bt.psa.v4.DataObjectV716.Device.CDeviceData dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.CDeviceData();

            // Address
            dest.Address = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.CAddress();
            // dest.Address is created before this check, so callers always get a non-null Address
            // even when the source has none; only AbbrCollection stays unset then.
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                // AbbrCollection変換
                dest.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            // When source.Authentication is null, dest.Authentication is never assigned and keeps
            // the value the CDeviceData constructor gave it.
            if (source.Authentication != null)
            {
                // Device.Authentication
                DRADEVIO.bt.psa.v4.DataObjectV716.Device.UserAuth.CAuthSetting auth = null;
                // auth is still null when it is passed by ref, so ConvertItem allocates the V7.16
                // setting itself; IsMonochrome is forwarded there, where it only changes how
                // public-user Print, PrintSend and Copy are mapped.
                dest.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.CAuthentication();
                // AuthSetting
                dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref auth , IsMonochrome);
                // UserCollection
                if (source.Authentication.UserCollection != null)
                {
                    // oAppOption is used in this method only by the user conversion.
                    dest.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }
                // TrackCollection
                if (source.Authentication.TrackCollection != null)
                {
                    dest.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV716.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }
            return dest;
        }
    }
}
