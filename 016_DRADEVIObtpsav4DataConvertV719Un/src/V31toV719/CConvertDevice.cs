/*
 * Converts device records from the V31 data objects into new V719 objects. DevicetoV719 copies the
 * device identity fields. DataDatatoV719 builds the device data by passing address abbreviations,
 * the authentication setting, users and tracks to the V31-to-V719 converter for each part, and
 * gives the application options only to the user conversion. Both methods return a newly created
 * object and assign nothing on the source.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;

using DRADEVIO.bt.psa.v3.DataObjectV31;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V31toV719
{
    /// <summary>
    /// CDevice系列の変換
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// CDeviceをCDeviceへ変換する
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.CDevice DevicetoV719(DRADEVIO.bt.psa.v3.DataObjectV31.CDevice _Device)
        {
            // A new V719 object is filled with exactly these six identity fields, and no other
            // member of the source is read.
            DRADEVIO.bt.psa.v4.DataObjectV719.CDevice Dest = new DRADEVIO.bt.psa.v4.DataObjectV719.CDevice();
            Dest.FWVersion = _Device.FWVersion;
            Dest.HostAddress = _Device.HostAddress;
            Dest.MacAddress = _Device.MacAddress;
            Dest.ModelName = _Device.ModelName;
            Dest.SysName = _Device.SysName;
            Dest.SysObjectId = _Device.SysObjectId;

            return Dest;
        }

        /// <summary>
        /// CDeviceDataをCDeviceDataへ変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData DataDatatoV719(DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData source, CAppOption oAppOption)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData Dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData();

            // Address is created even when the source has no address or no abbreviation list, so
            // the result always has a non-null Address. In that case its AbbrCollection keeps
            // whatever a new CAddress starts with.
            Dest.Address = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAddress();
            if ((source.Address != null) && (source.Address.AbbrCollection != null))
            {
                Dest.Address.AbbrCollection = UnityToUnity.V31toV719.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            // Authentication stays unset on the result when the source has none, and the user and
            // track lists are each converted only when present.
            if (source.Authentication != null)
            {
                // Passed as a null ref so the setting converter can allocate the destination
                // itself; the converter's return value is what gets stored.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting DestAuthSetting = null;

                Dest.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAuthentication();

                Dest.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V31toV719.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref DestAuthSetting);
                if (source.Authentication.UserCollection != null)
                {
                    Dest.Authentication.UserCollection = UnityToUnity.V31toV719.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }
                if (source.Authentication.TrackCollection != null)
                {
                    Dest.Authentication.TrackCollection = UnityToUnity.V31toV719.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }

            return Dest;
        }
    }
}
