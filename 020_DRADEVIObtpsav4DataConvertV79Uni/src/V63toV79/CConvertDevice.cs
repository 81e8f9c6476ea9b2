/*
 * Converts device data into the V79 object model. DevicetoV79 copies six identity fields of a V79
 * device into a new V79 device object. DataDatatoV79 builds V79 device data from V63 device data
 * by handing the address and authentication parts to the converters in the V63toV79 Address and
 * UserAuth namespaces. The application option and the monochrome flag are only passed through to
 * the authentication converters.
 */
using System;
using System.Text;
using DataObjectV63 = DRADEVIO.bt.psa.v4.DataObjectV63;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using DataConvert = DRADEVIO.bt.psa.v4.DataConvertV79;
using Common = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.Common;
using Address = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.Address;
using UserAuth = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79.UserAuth;
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V63toV79
{
    using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

    public class CConvertDevice
    {
        /// <summary>
        /// Returns a new object rather than the argument, so later changes to the result leave
        /// _Device untouched; CDevice members other than the six listed keep whatever the
        /// constructor gives them.
        /// </summary>
        public static DataObjectV79.CDevice DevicetoV79(DataObjectV79.CDevice _Device)
        {
            return new DataObjectV79.CDevice
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
        }

        public static DataObjectV79.Device.CDeviceData DataDatatoV79(DataObjectV63.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DataObjectV79.Device.CDeviceData DevData79 = new DataObjectV79.Device.CDeviceData();

            // The V79 Address is created before any null check, so the result always has a
            // non-null Address, even when the source has none; each of its collections stays unset
            // when the matching source collection is null.
            DevData79.Address = new DataObjectV79.Device.CAddress();

            if (null != _DeviceData.Address)
            {
                if (null != _DeviceData.Address.AbbrCollection)
                {
                    DevData79.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (null != _DeviceData.Address.GroupAbbrCollection)
                {
                    DevData79.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (null != _DeviceData.Address.ProgramKeyCollection)
                {
                    DevData79.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // Unlike Address, Authentication is only created when the source has one.
            if (null != _DeviceData.Authentication)
            {
                DataObjectV79.Device.UserAuth.CAuthSetting AuthSett = null;
                bool bBulkFunctionConvertFlag = _AppOption.BulkFunctionConvertUserSelect;

                DevData79.Authentication = new DataObjectV79.Device.CAuthentication();
                // AuthSett starts as null and is passed by ref, but it is the return value that
                // becomes AuthSetting. The bulk-function flag comes from the user's application
                // option.
                DevData79.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref AuthSett, bBulkFunctionConvertFlag);

                if (null != _DeviceData.Authentication.UserCollection)
                {
                    DevData79.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (null != _DeviceData.Authentication.TrackCollection)
                {
                    DevData79.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return DevData79;
        }
    }
}
