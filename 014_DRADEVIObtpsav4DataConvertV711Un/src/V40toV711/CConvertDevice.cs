/*
 * Converts V4.0 device objects into V711 objects by building a new V711 object and copying values
 * across. DevicetoV711 copies six identification fields one to one. DataDatatoV711 builds a V711
 * device data tree. It always creates the Address object. It fills the abbreviation list, the
 * authentication settings, the users and the tracks only where the V4.0 counterpart is non-null.
 * When a part is absent, the matching member is left empty or unset and no exception is raised.
 */
using DataObject40 = DRADEVIO.bt.psa.v4.DataObjectV40;
using DataObject711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V40toV711
{
    public class CConvertDevice
    {
        /// <summary>CDevice変換：V4.0→V711</summary>
        public static DataObject711.CDevice DevicetoV711(DataObject40.CDevice _Device)
        {
            // Each call returns a new V711 object, and nothing is written back to _Device.
            DataObject711.CDevice MFPv6DevData = new DataObject711.CDevice();

            MFPv6DevData.FWVersion = _Device.FWVersion;
            MFPv6DevData.HostAddress = _Device.HostAddress;
            MFPv6DevData.MacAddress = _Device.MacAddress;
            MFPv6DevData.ModelName = _Device.ModelName;
            MFPv6DevData.SysName = _Device.SysName;
            MFPv6DevData.SysObjectId = _Device.SysObjectId;

            return MFPv6DevData;
        }

        /// <summary>CDeviceData変換</summary>
        /// <param name="source">CDeviceData(V4.0)</param>
        /// <param name="oAppOption">AppOptionデータ</param>
        /// <returns>CDeviceData(V711)</returns>
        public static DataObject711.Device.CDeviceData DataDatatoV711(DataObject40.Device.CDeviceData source,
                                                                      InterfaceDefine.AppOption.CAppOption oAppOption)
        {
            DataObject711.Device.CDeviceData Data = new DataObject711.Device.CDeviceData();

            // Address is created even when the source has no address data, so the result's Address
            // is never null. Its AbbrCollection keeps the type's default when there is nothing to
            // convert.
            Data.Address = new DataObject711.Device.CAddress();
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                Data.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }

            if (source.Authentication != null)
            {
                // The ref argument starts as null. The value kept is the return value of
                // ConvertItem, not this local.
                DataObject711.Device.UserAuth.CAuthSetting tmpAuthSetting = null;

                Data.Authentication = new DataObject711.Device.CAuthentication();
                Data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(
                    source.Authentication.AuthSetting, ref tmpAuthSetting);

                if (source.Authentication.UserCollection != null)
                {
                    // Only the user list conversion receives oAppOption; the rest of the tree is
                    // converted without it.
                    Data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(
                        source.Authentication.UserCollection, oAppOption);
                }

                if (source.Authentication.TrackCollection != null)
                {
                    Data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(
                        source.Authentication.TrackCollection);
                }
            }

            return Data;
        }
    }
}
