/*
 * Converts a V30 device record and its device data into the V77 object model. DevicetoV77 copies
 * the identity fields one to one. DataDatatoV77 builds new V77 device data and hands each part
 * that is present to the V30-to-V77 converters for abbreviations, authentication settings, users
 * and tracks. It passes the monochrome flag only to the authentication setting conversion and the
 * application option only to the user conversion.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v3.DataObjectV30;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.Address;
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV77
{
    /// <summary>
    /// コンバートクラス(CDevice)
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// Device(V30)をDevice(最新)に変換する(変数)
        /// </summary>
        /// <param name="_Device">変換前データ</param>
        /// <returns>変換後のデータ</returns>
        public static DataObjectV77.CDevice DevicetoV77(v3.DataObjectV30.CDevice _Device)
        {
            // Builds a new V77 device whose six identity fields are taken unchanged from the V30
            // device; nothing else is carried over.
            DataObjectV77.CDevice Device = new DataObjectV77.CDevice()
            {
                FWVersion            = _Device.FWVersion,
                HostAddress          = _Device.HostAddress,
                MacAddress           = _Device.MacAddress,
                ModelName            = _Device.ModelName,
                SysName              = _Device.SysName,
                SysObjectId          = _Device.SysObjectId,
            };

            return Device;
        }

        /// <summary>
        /// Device(V30)をDevice(最新)に変換する
        /// </summary>
        /// <param name="source">変換前データ</param>
        /// <param name="IsMonochrome"> カラー/モノクロフラグ </param>
        /// <returns>変換後のデータ</returns>
        public static DataObjectV77.Device.CDeviceData DataDatatoV77(v3.DataObjectV30.Device.CDeviceData source, CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV77.Device.CDeviceData sDeviceData = new DataObjectV77.Device.CDeviceData();

            // The address object is created even when the source has no address, so the result
            // always has a non-null Address; its abbreviation collection is filled only when both
            // the source address and its collection exist.
            sDeviceData.Address = new DataObjectV77.Device.CAddress();
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                    sDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            // When the source has no authentication block, Authentication is left as the new data
            // object holds it, and users and tracks are not converted.
            if (source.Authentication != null)
            {
                // Passing a null reference makes ConvertItem allocate a fresh V77 setting, which
                // it both stores back through the ref and returns.
                DataObjectV77.Device.UserAuth.CAuthSetting sAuthSetting = null;
                sDeviceData.Authentication = new DataObjectV77.Device.CAuthentication();

                sDeviceData.Authentication.AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref sAuthSetting, IsMonochrome);

                if (source.Authentication.UserCollection != null)
                {
                    sDeviceData.Authentication.UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }
                if (source.Authentication.TrackCollection != null)
                {
                        sDeviceData.Authentication.TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }

            return sDeviceData;
        }
    }
}
