/*
 * Converts a V52 device and its device data into new V727 objects. DevicetoV727 copies six
 * identity fields onto a fresh V727 CDevice. DataDatatoV727 builds a new V727 CDeviceData in two
 * parts. The address part hands each non-null address collection to a per-type converter. The
 * authentication part is filled only when the source has one: it converts the auth setting, then
 * the user and track collections, and passes the app option and the monochrome flag through to
 * those converters.
 */
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V52toV727;
using psa2_InterfaceDefine = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V52toV727
{
    #region CConvertDevice
    /// <summary>
    /// CDeviceのコンバートクラス
    /// </summary>
	public class CConvertDevice
	{
        /// <summary>
        /// プロファイルを変換します。
        /// </summary>
        public static DataObjectV727.CDevice DevicetoV727(DataObjectV52.CDevice _Device)
        {
            // A new V727 object is built on every call and the source is only read from.
            DataObjectV727.CDevice _NewDevice = new DataObjectV727.CDevice();
            _NewDevice.FWVersion = _Device.FWVersion;
            _NewDevice.HostAddress = _Device.HostAddress;
            _NewDevice.MacAddress = _Device.MacAddress;
            _NewDevice.ModelName = _Device.ModelName;
            _NewDevice.SysName = _Device.SysName;
            _NewDevice.SysObjectId = _Device.SysObjectId;

            return _NewDevice;
        }

        /// <summary>
        /// Propertyを変換します。
        /// </summary>
        public static DataObjectV727.Device.CDeviceData DataDatatoV727(
            DataObjectV52.Device.CDeviceData _DeviceData, psa2_InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            // Starts as null and is passed by reference to the auth-setting converter, which may
            // assign it.
            DataObjectV727.Device.UserAuth.CAuthSetting AuthSetting = null;
            DataObjectV727.Device.CDeviceData _NewDeviceData = new DataObjectV727.Device.CDeviceData();

            #region Address
            // Address is always created, so the result never has a null Address even when the
            // source has none; in that case the collections keep whatever the new CAddress holds.
            _NewDeviceData.Address = new DataObjectV727.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
	            {
                    _NewDeviceData.Address.AbbrCollection =
                        V52toV727.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    _NewDeviceData.Address.GroupAbbrCollection = 
                        V52toV727.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    _NewDeviceData.Address.ProgramKeyCollection =
                        V52toV727.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion
            #region Authentication

            // When the source has no Authentication, the new CDeviceData keeps its default
            // Authentication, which is not set here.
            if (_DeviceData.Authentication != null)
            {
                _NewDeviceData.Authentication = new DataObjectV727.Device.CAuthentication();
                // _AppOption is dereferenced only inside this branch, so it must be non-null
                // whenever the source has Authentication.
                bool IsUserConvert = _AppOption.BulkFunctionConvertUserSelect;          // ユーザー情報の変換可否
                // The source AuthSetting goes to the converter without the null check that the
                // collections below get.
                _NewDeviceData.Authentication.AuthSetting = 
                    V52toV727.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref AuthSetting, IsUserConvert);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The user converter receives the whole app option plus the monochrome flag,
                    // while the track converter below receives only the monochrome flag.
                    _NewDeviceData.Authentication.UserCollection =
                        V52toV727.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    _NewDeviceData.Authentication.TrackCollection = 
                        V52toV727.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            #endregion

            return _NewDeviceData;
        }
	}
    #endregion
}
