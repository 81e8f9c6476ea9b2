/*
 * Converts device records from the V51 data model to the V727 model. DevicetoV727 copies six
 * identification fields of a device onto a new V727 object. DataDatatoV727 builds a V727
 * device-data object and passes each source sub-collection to its own converter, skipping any
 * collection that is null. Address and Authentication are handled independently. The application
 * option and the monochrome flag are used only by the authentication converters.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V51toV727
{
    /// <summary>
    /// a class that converts a V51 Device to a V72 Device
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// Function to convert a V51 CDevice to a V72 CDevice
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DataObjectV727.CDevice DevicetoV727(DataObjectV51.CDevice _Device)
        {
            // A new object is always built and the source is only read. Fields that are not copied
            // below keep whatever value the V727 constructor gives them.
            DataObjectV727.CDevice V727Device = new DataObjectV727.CDevice();



            V727Device.FWVersion = _Device.FWVersion;
            V727Device.HostAddress = _Device.HostAddress;
            V727Device.MacAddress = _Device.MacAddress;
            V727Device.ModelName = _Device.ModelName;
            V727Device.SysName = _Device.SysName;
            V727Device.SysObjectId = _Device.SysObjectId;

            return V727Device;
        }

        /// <summary>
        /// Function to convert a V51 CDeviceData to a V72 CDeviceData
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static DataObjectV727.Device.CDeviceData DataDatatoV727(DataObjectV51.Device.CDeviceData _DeviceData
                                                                , CAppOption oAppOption
                                                                , bool IsMonochrome)
        {
            DataObjectV727.Device.CDeviceData V727DeviceData = new DataObjectV727.Device.CDeviceData();

            // Address is created unconditionally, so the result always has a non-null Address even
            // when the source has none. Its collections keep their constructed values when the
            // matching source collections are null.
            V727DeviceData.Address = new DataObjectV727.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    V727DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    V727DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    V727DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Unlike Address, Authentication is created only when the source has one, so callers
            // must expect a null Authentication in the result.
            if (_DeviceData.Authentication != null)
            {
                // A null local is passed by ref, so ConvertItem creates a new V727 setting rather
                // than filling an existing one. The returned object is the one that gets stored.
                DataObjectV727.Device.UserAuth.CAuthSetting V727AuthSetting = null;

                V727DeviceData.Authentication = new DataObjectV727.Device.CAuthentication();
                V727DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref V727AuthSetting);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The application option and the monochrome flag are forwarded only here and
                    // to the track conversion. The address converters above do not receive them.
                    V727DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection
                                                                                                 , oAppOption
                                                                                                 , IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    V727DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection
                                                                                                   , IsMonochrome);
                }
            }

            return V727DeviceData;
        }
    }
}
