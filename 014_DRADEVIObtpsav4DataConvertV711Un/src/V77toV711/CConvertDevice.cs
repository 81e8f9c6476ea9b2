/*
 * Builds V7.11 device objects. One method copies a device's identity fields into a new object. The
 * other assembles V7.11 device data from V7.7 device data by handing each present address and
 * authentication part to its own converter. The app options and the monochrome flag reach only the
 * authentication converters.
 */
using System;
using V4DataObjectBase = DRADEVIO.bt.psa.v4.DataObjectV711;

using AbbrBaseOP = DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address;

using AbbrKN = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppData;


namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V77toV711
{
    /// <summary>
    /// Holds only static methods; no state is shared between calls.
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// 機器情報の変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.CDevice DevicetoV711(
            DRADEVIO.bt.psa.v4.DataObjectV711.CDevice _Device)
        {
            // Only these six properties are copied, and any other property keeps what the CDevice
            // constructor gives it. Input and output are both V7.11 types, so the result is a
            // trimmed copy rather than a version change.
            return new DataObjectV711.CDevice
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
        /// 機器情報の変換
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData DataDatatoV711(
            DataObjectV77.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            var result = new DataObjectV711.Device.CDeviceData();
            // Address is always created, even when the source has none, so the result never has a
            // null Address. A missing source collection leaves the matching property at whatever
            // the new CAddress holds.
            result.Address = new DataObjectV711.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    result.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    result.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    result.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            if (_DeviceData.Authentication != null)
            {
                DataObjectV711.Device.UserAuth.CAuthSetting objAuthSetting = null;
                // Authentication is created only when the source has one, and _AppOption is read
                // only on this path.
                result.Authentication = new DataObjectV711.Device.CAuthentication();


                bool isOwn = _AppOption.BulkFunctionConvertUserSelect;
                result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref objAuthSetting, isOwn);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The user conversion receives both the app options and the monochrome flag,
                    // while the track conversion below receives only the flag.
                    result.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection,_AppOption,IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    result.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection,IsMonochrome);
                }
            }

           
            
            // Parts the source lacks are left at the defaults of the newly constructed objects.
            return result;
        }
    }
}
