// CConvertUnity.cs
// コピー元：CConvertDevice.cs
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV711;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V67toV711
{
    /// <summary>
    /// 管理装置情報クラス
    /// </summary>
    public class CConvertDevice
    {
        /******アプリ用情報取得関数******/
        /// <summary>
        /// 装置情報を変換する
        /// </summary>
        /// <param name="_Device">取得元装置情報ユーティリティー</param>
        /// <returns>変換された装置情報ユーティリティクラス</returns>
        public static CDevice DevicetoV711(
            DataObjectV711.CDevice _Device)
        {
            // Builds a new device object and assigns six identifying fields from the source as
            // they are; nothing is converted or checked, so a null _Device throws here.
            CDevice oDevice = new CDevice();
            oDevice.FWVersion = _Device.FWVersion;
            oDevice.HostAddress = _Device.HostAddress;
            oDevice.MacAddress = _Device.MacAddress;
            oDevice.ModelName = _Device.ModelName;
            oDevice.SysName = _Device.SysName;
            oDevice.SysObjectId = _Device.SysObjectId;
            return oDevice;
        }

        /// <summary>
        /// Maps V6.7 device data to the V7.11 shape, section by section. _DeviceData must not be
        /// null. _AppOption must not be null whenever the source has an Authentication section.
        /// IsMonochrome is passed on to the user and track conversions.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData DataDatatoV711(DataObjectV67.Device.CDeviceData _DeviceData,
            CAppOption _AppOption,bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData oDeviceData = new DataObjectV711.Device.CDeviceData();

            // The result always gets an Address object, even when the source has none; any
            // collection missing from the source stays at the V7.11 default instead of being set
            // to null.
            oDeviceData.Address = new DataObjectV711.Device.CAddress();
            if (null != _DeviceData.Address)
            {
                // Each of the three address collections is converted on its own, so a null
                // abbreviation list does not stop group or program-key conversion.
                if (null != _DeviceData.Address.AbbrCollection)
                {
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (null != _DeviceData.Address.GroupAbbrCollection)
                {
                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (null != _DeviceData.Address.ProgramKeyCollection)
                {
                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // Authentication is created only when the source has it; otherwise it is left at the
            // default of the new object.
            if (null != _DeviceData.Authentication)
            {
                // The bulk user-select option decides whether the auth-setting conversion also
                // handles the track-related part.
                bool hasTrack = _AppOption.BulkFunctionConvertUserSelect;
                // Starts as null and goes into the converter by ref, so the converter supplies the
                // target object; this local is not used afterwards.
                DataObjectV711.Device.UserAuth.CAuthSetting oTmpAuthSetting = null;
                oDeviceData.Authentication = new DataObjectV711.Device.CAuthentication();
                // AuthSetting is converted without a null check, unlike the two collections below,
                // so the converter receives whatever the source holds.
                oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(
                    _DeviceData.Authentication.AuthSetting, ref oTmpAuthSetting, hasTrack);
                if (null != _DeviceData.Authentication.UserCollection)
                {
                    // User conversion needs both the app options and the monochrome flag; track
                    // conversion below needs only the flag.
                    oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(
                        _DeviceData.Authentication.UserCollection, _AppOption,IsMonochrome);
                }
                if (null != _DeviceData.Authentication.TrackCollection)
                {
                    oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(
                        _DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return oDeviceData;
        }
    }
}
