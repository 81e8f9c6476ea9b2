/*
 * Converts device records into the V711 data objects. DevicetoV711 copies six identity fields of a
 * device into a new V711 device object. DataDatatoV711 builds V711 device data from V611 device
 * data one section at a time. It hands each address book and authentication collection to its own
 * converter class and copies only the parts the source holds.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V611toV711
{
    /// <summary>
    ///  デバイス情報のコンバートクラス
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// CDevice => V711 CDevice
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DataObjectV711.CDevice DevicetoV711(DataObjectV711.CDevice _Device)
        {
            // The input is already a V711 object, so the result is a new instance with the same
            // six field values, and no other field of the input is carried over.
            DataObjectV711.CDevice dev = new DataObjectV711.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return dev;
        }

        /// <summary>
        /// V611 CDeviceData => CDeviceData
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static DataObjectV711.Device.CDeviceData DataDatatoV711(DataObjectV611.Device.CDeviceData _DeviceData
            , DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            DataObjectV711.Device.CDeviceData dev = new DataObjectV711.Device.CDeviceData();

            #region Address
            // Address is created even when the source has none, so callers get an empty address
            // container rather than null. Each of the three collections is converted only when
            // present; otherwise it keeps the container's own initial value.
            dev.Address = new DataObjectV711.Device.CAddress();
            if (null != _DeviceData.Address)
            {
                if (null != _DeviceData.Address.AbbrCollection)
                {
                    dev.Address.AbbrCollection =
                        Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (null != _DeviceData.Address.GroupAbbrCollection)
                {
                    dev.Address.GroupAbbrCollection =
                        Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (null != _DeviceData.Address.ProgramKeyCollection)
                {
                    dev.Address.ProgramKeyCollection =
                        Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion Address

            #region Authentication
            // Unlike Address, Authentication stays at its initial value when the source has none.
            // _AppOption is read only inside this block, so it is not dereferenced for data
            // without authentication.
            if (null != _DeviceData.Authentication)
            {
                // authSet starts as null and is passed by ref, but its value after the call is not
                // used here; only the returned setting is stored.
                DataObjectV711.Device.UserAuth.CAuthSetting authSet = null;

                dev.Authentication = new DataObjectV711.Device.CAuthentication();

                // The user-select option flag goes to the auth setting converter. The whole option
                // object goes to the user converter, and the monochrome flag goes to both the user
                // and track converters.
                bool OptionInfo = _AppOption.BulkFunctionConvertUserSelect;

                // AuthSetting
                dev.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSet, OptionInfo);

                // UserCollection
                if (null != _DeviceData.Authentication.UserCollection)
                {
                    dev.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                // TrackCollection
                if (null != _DeviceData.Authentication.TrackCollection)
                {
                    dev.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            #endregion Authentication

            return dev;
        }
    }
}
