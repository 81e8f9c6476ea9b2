/*
 * Converts device records from the V512s data objects into the V711 data objects. DevicetoV711
 * copies the six identity fields of a device one to one. DataDatatoV711 builds a new V711
 * device-data object section by section. It hands each non-null source collection to the matching
 * converter from the Address and UserAuth namespaces and stores the object that converter returns.
 * The address part and the authentication part are handled independently, so either one can be
 * missing from the source without affecting the other.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V512stoV711.Address;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V512stoV711.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using DRADEVIO.bt.psa.v4.DataObjectV512s;


namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V512stoV711
{
    public class CConvertDevice
    {
        public static DataObjectV711.CDevice DevicetoV711(DataObjectV512s.CDevice _Device)
        {
            return new DataObjectV711.CDevice()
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
        /// The Address container is created even when the source has no address data, so callers
        /// always receive a non-null Address. When a source collection is null, the matching
        /// destination collection is left as the new container sets it. Authentication, by
        /// contrast, is created only when the source has it.
        /// </summary>
        public static DataObjectV711.Device.CDeviceData DataDatatoV711(
            DataObjectV512s.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV711.Device.CDeviceData returnValue = new DataObjectV711.Device.CDeviceData();

            // Address

            returnValue.Address = new DataObjectV711.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    // V7用にコンバート
                    returnValue.Address.AbbrCollection = CAbbr.CreateCollection(
                        _DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    returnValue.Address.GroupAbbrCollection = CGroupAbbr.Convert(
                        _DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    returnValue.Address.ProgramKeyCollection = CProgramKey.Convert(
                        _DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication

            if (_DeviceData.Authentication != null)
            {
                returnValue.Authentication = new DataObjectV711.Device.CAuthentication();

                // dest starts as null and is passed by reference. The value stored in AuthSetting
                // is the one ConvertItem returns.
                DataObjectV711.Device.UserAuth.CAuthSetting dest = null;
                returnValue.Authentication.AuthSetting = CAuthSetting.ConvertItem(
                    _DeviceData.Authentication.AuthSetting, ref dest);

                // oAppOption is passed only to the user conversion, and IsMonochrome only to the
                // track conversion.
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    returnValue.Authentication.UserCollection = CUser.CreateCollection(
                        _DeviceData.Authentication.UserCollection, oAppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    returnValue.Authentication.TrackCollection = CTrack.CreateCollection(
                        _DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return returnValue;
        }
    }
}
