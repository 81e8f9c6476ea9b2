/*
 * Converts device objects from the V31 data model into the V79 model. DevicetoV79 copies six
 * identity fields, from firmware version to SysObjectId, into a new V79 device. DataDatatoV79
 * builds a new device-data object with a fresh address container. It then fills the abbreviation
 * entries and the authentication part by handing each sub-part to the Address and UserAuth
 * converters. The app option is passed on only to the user conversion.
 */
using V79Device = DRADEVIO.bt.psa.v4.DataObjectV79;
using V31Device = DRADEVIO.bt.psa.v3.DataObjectV31;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79
{
    public class CConvertDevice
    {
        public static V79Device.CDevice DevicetoV79(V31Device.CDevice _Device)
        {
            V79Device.CDevice objDevice = new V79Device.CDevice();
            objDevice.FWVersion = _Device.FWVersion;
            objDevice.HostAddress = _Device.HostAddress;
            objDevice.MacAddress = _Device.MacAddress;
            objDevice.ModelName = _Device.ModelName;
            objDevice.SysName = _Device.SysName;
            objDevice.SysObjectId = _Device.SysObjectId;
            return objDevice;
        }
        public static V79Device.Device.CDeviceData DataDatatoV79(V31Device.Device.CDeviceData source, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            V79Device.Device.CDeviceData objDest = new V79Device.Device.CDeviceData();
            // The address container is created even when the source has no address or no
            // abbreviation list, so the result has an empty address instead of a missing one.
            objDest.Address = new V79Device.Device.CAddress();
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                objDest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            // Authentication is built only when the source carries one; its two collections are
            // converted only when present in the source.
            if (source.Authentication != null)
            {
                // The holder starts null and goes by ref into ConvertItem; the value that
                // ConvertItem returns is what gets stored on the result.
                V79Device.Device.UserAuth.CAuthSetting objDestAuthSetting = null;

                objDest.Authentication = new V79Device.Device.CAuthentication();

                objDest.Authentication.AuthSetting =
                    UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref objDestAuthSetting);

                if (source.Authentication.UserCollection != null)
                {
                    objDest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }

                if (source.Authentication.TrackCollection != null)
                {
                    objDest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }
            return objDest;
        }
    }
}
