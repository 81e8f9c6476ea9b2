/*
 * Converts a device record and its data from the V401 model into new V727 objects. DevicetoV727
 * copies the six identity fields one for one. DataDatatoV727 always creates an Address container
 * and fills each address collection only when the matching source collection is non-null, handing
 * each one to its address converter. An Authentication block is built only when the source has
 * one; its setting, user and track parts go to the UserAuth converters, and only the user
 * conversion gets the application options.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV727;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V401toV727
{
    /// <summary>
    /// CDevice
    /// 変換クラス
    /// </summary>
    /// <remarks></remarks>
    public class CConvertDevice
    {
        /// <summary>
        /// DeviceV727
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static CDevice DevicetoV727(DataObjectV401.CDevice _Device)
        {
            CDevice oDevice = new CDevice();

            oDevice.FWVersion = _Device.FWVersion;
            oDevice.HostAddress = _Device.HostAddress;
            oDevice.MacAddress = _Device.MacAddress;
            oDevice.ModelName = _Device.ModelName;
            oDevice.SysName = _Device.SysName;
            oDevice.SysObjectId = _Device.SysObjectId;

            return oDevice;
        }

        public static CDeviceData DataDatatoV727(DataObjectV401.Device.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            CDeviceData oDeviceData = new CDeviceData();

            // The container is created before the null check, so the result always has an Address,
            // which is empty when the source has none, while Authentication stays null in that
            // case.
            oDeviceData.Address = new DataObjectV727.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                // Null is passed by ref so ConvertItem allocates a fresh V727 setting rather than
                // filling an existing one.
                CAuthSetting authSetting = null;
                oDeviceData.Authentication = new DataObjectV727.Device.CAuthentication();

                // ConvertItem reads AuthSetting's nested parts without null checks, so a source
                // Authentication must carry a non-null AuthSetting here.
                oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The application options flow only into the user conversion; tracks and
                    // settings are converted without them.
                    oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            return oDeviceData;
        }
    }
}
