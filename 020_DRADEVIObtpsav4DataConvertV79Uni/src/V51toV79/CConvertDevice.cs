/*
 * Converts V5.1 device objects into V7.9 ones. DevicetoV79 copies the device identity fields.
 * DataDatatoV79 builds the device data by passing the address book, group, program key,
 * authentication setting, user and track parts to the per-type converters in the V51toV79
 * namespace. Neither method checks its main argument for null, so a null argument throws
 * NullReferenceException.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V51toV79
{

    using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
    using v51 = DRADEVIO.bt.psa.v4.DataObjectV51.Device;
    using v79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

    public class CConvertDevice
    {
        /// <summary>
        /// Only these six identity values are copied; every other V7.9 property keeps what the
        /// constructor gives it.
        /// </summary>
        public static DataObjectV79.CDevice DevicetoV79(DRADEVIO.bt.psa.v4.DataObjectV51.CDevice _Device)
        {
            return new DRADEVIO.bt.psa.v4.DataObjectV79.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        public static v79.CDeviceData DataDatatoV79(DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData _DeviceData, bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData obj = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData();

            // The address container is always created, even when the source has none, so the
            // result always has a non-null Address. Each sub-collection is converted only when the
            // source collection is non-null.
            obj.Address = new v79.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null) obj.Address.AbbrCollection = DataConvertV79.UnityToUnity.V51toV79.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                if (_DeviceData.Address.GroupAbbrCollection != null) obj.Address.GroupAbbrCollection = DataConvertV79.UnityToUnity.V51toV79.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                if (_DeviceData.Address.ProgramKeyCollection != null) obj.Address.ProgramKeyCollection = DataConvertV79.UnityToUnity.V51toV79.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
            }

            // Unlike Address, Authentication is only created when the source has one; otherwise it
            // stays as the new CDeviceData set it.
            if (_DeviceData.Authentication != null)
            {
                DataObjectV79.Device.UserAuth.CAuthSetting v51AuthSettingV79 = null;
                obj.Authentication = new DataObjectV79.Device.CAuthentication();
                // v51AuthSettingV79 starts as null and is passed by reference; the value
                // ConvertItem returns is what gets stored.
                obj.Authentication.AuthSetting = DataConvertV79.UnityToUnity.V51toV79.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref v51AuthSettingV79);
                // oAppOption and IsMonochrome are passed through unchanged; the track conversion
                // receives only IsMonochrome.
                if (_DeviceData.Authentication.UserCollection != null) obj.Authentication.UserCollection = DataConvertV79.UnityToUnity.V51toV79.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome);
                if (_DeviceData.Authentication.TrackCollection != null) obj.Authentication.TrackCollection = DataConvertV79.UnityToUnity.V51toV79.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
            }

            return obj;
        }
    }
}
