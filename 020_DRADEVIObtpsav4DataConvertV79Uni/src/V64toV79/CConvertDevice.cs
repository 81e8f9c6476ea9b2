/*
 * Converts device identity and device data into the V79 object model. DevicetoV79 builds a new
 * device that carries six identity fields from its input. DataDatatoV79 builds the V79 address
 * book and authentication parts by passing each source collection to its own converter. Only
 * sections and collections that exist in the source are converted.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V64toV79
{
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;
    using DRADEVIO.bt.psa.v4.DataObjectV79;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;
    using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;
    using V64Device = DRADEVIO.bt.psa.v4.DataObjectV64.Device;

    /// <summary>
    /// データ変換(V64)
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 入力データをV79に変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static CDevice DevicetoV79(CDevice _Device)
        {
            // A new object is built even though input and output have the same type, so later
            // changes to the result do not touch the caller's device object. Any property other
            // than these six keeps the new object's default value.
            CDevice cDevice = new CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName  =_Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return cDevice;
        }

        /// <summary>
        /// 入力データをV79に変換
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.CDeviceData DataDatatoV79(V64Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            // The result is always a new object, so the caller's V64 data is only read here.
            DataObjectV79.Device.CDeviceData cDeviceData = new DataObjectV79.Device.CDeviceData();

            // Address is created even when the source has no address data, so callers always get a
            // non-null Address. Its collections stay at their defaults when the source lacks them.
            cDeviceData.Address = new CAddress();
            // Each address collection is converted on its own null check, so a missing collection
            // leaves the other collections unaffected.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    cDeviceData.Address.AbbrCollection = V64toV79.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    cDeviceData.Address.GroupAbbrCollection = V64toV79.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    cDeviceData.Address.ProgramKeyCollection = V64toV79.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Authentication is only created when the source has it. Otherwise it keeps
            // CDeviceData's default. _AppOption is only read inside this branch, so it is only
            // dereferenced when the source has authentication data.
            if (_DeviceData.Authentication != null)
            {
                DataObjectV79.Device.UserAuth.CAuthSetting cAuthSettingNoPass = null;
                cDeviceData.Authentication = new CAuthentication();
                // The user-selection option from the application options decides how the auth
                // setting is converted.
                bool bAuthFlg = _AppOption.BulkFunctionConvertUserSelect;
                // The auth setting is converted without a null check of its own. Unlike the
                // collections below, it is handed over as it is.
                cDeviceData.Authentication.AuthSetting = V64toV79.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref cAuthSettingNoPass, bAuthFlg);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users get both the application options and the monochrome flag.
                    cDeviceData.Authentication.UserCollection = V64toV79.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // Tracks get only the monochrome flag.
                    cDeviceData.Authentication.TrackCollection = V64toV79.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            return cDeviceData;
        }
    }
}
