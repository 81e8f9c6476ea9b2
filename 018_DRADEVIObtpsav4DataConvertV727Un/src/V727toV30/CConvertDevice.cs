/*
 * Converts version 7.27 device objects into version 3.00 objects. DeviceToV30 copies six identity
 * fields into a new CDevice. DataDataToV30 builds a new CDeviceData and always gives it an
 * Address. It fills the abbreviation, group and program-key collections only when the source has
 * them, handing each to its own converter. An Authentication part is added only when the source
 * has one, with the user-select flag read from the app option. Any exception is swallowed, and
 * whatever was built up to that point is returned.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v3.DataObjectV30;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30.Address;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV30
{
    public class CConvertDevice
    {
        /// <summary>
        /// Version 7.27 Device to Version 3.00 Device
        /// </summary>
        public static CDevice DeviceToV30(
            v4.DataObjectV727.CDevice _Device)
        {
            // Only these six fields are copied; any other CDevice member keeps the value its
            // constructor gives it.
            return new CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
        }

        /// <summary>
        /// Version 7.27 DeviceData to Version 3.00 DeviceData
        /// </summary>
        public static CDeviceData DataDataToV30(v4.DataObjectV727.Device.CDeviceData _DeviceData,
                                        CAppOption _AppOption)
        {
            // Created before the try block so that the catch path still has an object to return.
            CDeviceData retDeviceData = new CDeviceData();
            try
            {
                ///---------------------
                /// DeviceData.Address
                ///---------------------
                retDeviceData.Address = new CAddress();
                // The result always has an Address object, even when the source has none. Each
                // collection below is converted only when its source collection is non-null;
                // otherwise it keeps whatever CAddress sets up.
                if (_DeviceData.Address != null)
                {
                    if (_DeviceData.Address.AbbrCollection != null)
                    {
                        retDeviceData.Address.AbbrCollection = v4.DataConvertV727.UnityToUnity.V727toV30.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                    }
                    if (_DeviceData.Address.GroupAbbrCollection != null)
                    {
                        retDeviceData.Address.GroupAbbrCollection = v4.DataConvertV727.UnityToUnity.V727toV30.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                    }
                    if (_DeviceData.Address.ProgramKeyCollection != null)
                    {
                        retDeviceData.Address.ProgramKeyCollection = v4.DataConvertV727.UnityToUnity.V727toV30.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                    }
                }

                ///-----------------------
                /// DeviceData.Auth
                ///-----------------------
                if (_DeviceData.Authentication != null)
                {
                    v3.DataObjectV30.Device.UserAuth.CAuthSetting dest = null;
                    // Authentication is assigned only inside this branch, so a source without
                    // authentication data leaves it at the CDeviceData default.
                    retDeviceData.Authentication = new CAuthentication();
                    // Only this flag is passed to the auth-setting converter, while the
                    // user-collection converter below receives the whole app option.
                    bool bAuthFlg = _AppOption.BulkFunctionConvertUserSelect;

                    // Unlike the collections, AuthSetting is converted without a null check, so a
                    // null source AuthSetting is handed to the converter as is.
                    retDeviceData.Authentication.AuthSetting = v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dest, bAuthFlg);
                    if (_DeviceData.Authentication.UserCollection != null)
                    {
                        retDeviceData.Authentication.UserCollection = v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                    }
                    if (_DeviceData.Authentication.TrackCollection != null)
                    {
                        retDeviceData.Authentication.TrackCollection = v4.DataConvertV727.UnityToUnity.V727toV30.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                    }
                }
                // On success the fully filled object is returned here. If an exception is thrown
                // partway, the empty catch lets the return below hand back the partly filled
                // object.
                return retDeviceData;
            }
            catch (System.Exception)
            {
            }
            return retDeviceData;
        }
    }
}
