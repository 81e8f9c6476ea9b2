/*
 * Copies device identity fields and device data from the v3.DataObjectV32 model into new
 * DataObjectV711 objects. DevicetoV711 copies six identity properties one at a time.
 * DataDatatoV711 always builds an Address, then hands the address-book and user-authentication
 * collections to per-type converters, skipping any part whose source is null.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using v4DataObject = DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V32toV711
{
    public class CConvertDevice
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV711.CDevice DevicetoV711(v3.DataObjectV32.CDevice _Device)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.CDevice device = new DRADEVIO.bt.psa.v4.DataObjectV711.CDevice();
            device.FWVersion = _Device.FWVersion;
            device.HostAddress = _Device.HostAddress;
            device.MacAddress = _Device.MacAddress;
            device.ModelName = _Device.ModelName;
            device.SysName = _Device.SysName;
            device.SysObjectId = _Device.SysObjectId;
            return device;

        }

        #region CDeviceData

        /// <summary>
        /// When source.Address or its AbbrCollection is null, the result still carries an empty
        /// CAddress whose collection is left as its constructor made it. Authentication stays null
        /// unless the source has one.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData DataDatatoV711(v3.DataObjectV32.Device.CDeviceData source, CAppOption oAppOption)
        {
            v4DataObject.Device.CDeviceData result = new v4DataObject.Device.CDeviceData();
            result.Address = new v4DataObject.Device.CAddress();
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                result.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            if (source.Authentication != null)
            {
                // objDest is passed in as null, and the value ConvertItem returns is what gets
                // stored. oAppOption is passed on only to the user converter.
                v4DataObject.Device.UserAuth.CAuthSetting objDest = null;
                result.Authentication = new v4DataObject.Device.CAuthentication();
                result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref objDest);

                if (source.Authentication.UserCollection != null)
                {
                    result.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }

                if (source.Authentication.TrackCollection != null)
                {
                    result.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }
            return result;
        }



        #endregion
    }
}
