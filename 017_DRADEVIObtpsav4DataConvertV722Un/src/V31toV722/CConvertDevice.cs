/*
 * Converts a V31 device record and its device data into new V722 objects without changing the
 * source. DevicetoV722 copies the device identity fields. DataDatatoV722 builds the address and
 * authentication parts, hands each sub-collection to its own converter, and passes the application
 * option only to the user conversion.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722
{
    public class CConvertDevice
    {
        /// <summary>
        /// Create device
        /// </summary>
        /// <param name="_Device">Source</param>
        /// <returns>Destination</returns>
        public static DataObjectV722.CDevice DevicetoV722(v3.DataObjectV31.CDevice _Device)
        {
            // Only the six fields below are carried over; every other V722 property keeps the
            // value the new object starts with.
            var localCDevice = new DataObjectV722.CDevice();
            localCDevice.FWVersion = _Device.FWVersion;
            localCDevice.HostAddress = _Device.HostAddress;
            localCDevice.MacAddress = _Device.MacAddress;
            localCDevice.ModelName = _Device.ModelName;
            localCDevice.SysName = _Device.SysName;
            localCDevice.SysObjectId = _Device.SysObjectId;
            return localCDevice;
        }

        /// <summary>
        /// Create device data
        /// </summary>
        /// <param name="source">Source</param>
        /// <param name="oAppOption">Application</param>
        /// <returns></returns>
        public static DataObjectV722.Device.CDeviceData DataDatatoV722(v3.DataObjectV31.Device.CDeviceData source, v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            var localCDeviceData = new DataObjectV722.Device.CDeviceData();

            // Address is created even when the source has none, so the result always has a
            // non-null Address; its AbbrCollection is set only when the source holds one.
            localCDeviceData.Address = new DataObjectV722.Device.CAddress();
            if ((source.Address != null) && (source.Address.AbbrCollection != null))
            {
                localCDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722.Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            if (source.Authentication != null)
            {
                // Starts as null and is handed over by reference; the converter's return value is
                // what gets stored in AuthSetting.
                DataObjectV722.Device.UserAuth.CAuthSetting oAuthSetting = null;

                // Authentication stays null in the result when the source has none, and users and
                // tracks are converted only when their own collections are present.
                localCDeviceData.Authentication = new DataObjectV722.Device.CAuthentication();
                localCDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref oAuthSetting);

                if (source.Authentication.UserCollection != null)
                {
                    localCDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }
                if (source.Authentication.TrackCollection != null)
                {
                    localCDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V31toV722.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }

            return localCDeviceData;
        }
    }
}
