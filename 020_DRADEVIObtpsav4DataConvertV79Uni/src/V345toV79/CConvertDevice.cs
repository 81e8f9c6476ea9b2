/*
 * Converts device data from the DataObjectV345 model into the DataObjectV79 model through two
 * static entry points. Both create fresh V79 objects and never modify their inputs. DevicetoV79
 * copies the device's identity fields. DataDatatoV79 builds the address and authentication
 * sections by handing each source collection that is present to the matching converter in the
 * Address and UserAuth namespaces. The application option reaches only the user conversion and the
 * monochrome flag only the track conversion, and both methods dereference their first argument at
 * once, so a null source throws.
 */
using System;
using System.Text;
using DataObjectV345 = DRADEVIO.bt.psa.v4.DataObjectV345;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;

using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V345toV79.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V345toV79.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V345toV79
{
    /// <summary>
    /// Class that converts the CDevice class
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// The method that converts the CDevice class
        /// </summary>
        /// <param name="_Device">Convert(CDevice) of EntryDevice</param>
        /// <returns>Converted CDevice class</returns>
        public static DataObjectV79.CDevice DevicetoV79(DataObjectV345.CDevice _Device)
        {
            // Only these six fields are carried over, and a null _Device throws
            // NullReferenceException here before any object is returned.
            DataObjectV79.CDevice _Device_Ret = new DataObjectV79.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };

            return _Device_Ret;
        }

        /// <summary>
        /// The method that converts CDeviceData class
        /// </summary>
        /// <param name="_DeviceData">Convert(CDeviceData) of DeviceInfo</param>
        /// <param name="_AppOption">AppOption</param>
        /// <returns>Converted CDeviceData class</returns>
        public static DataObjectV79.Device.CDeviceData DataDatatoV79(DataObjectV345.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DataObjectV79.Device.CDeviceData __DeviceData = new DataObjectV79.Device.CDeviceData();

            #region "Address"

            // The address section is created even when the source has none, so the result always
            // has a non-null Address, which is empty in that case.
            __DeviceData.Address = new DataObjectV79.Device.CAddress();

            // Each of the three collections is converted only when present; a missing one is left
            // as the new CAddress holds it by default.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    __DeviceData.Address.AbbrCollection =
                        CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    __DeviceData.Address.GroupAbbrCollection =
                        CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    __DeviceData.Address.ProgramKeyCollection =
                        CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            #endregion

            #region "Authentication"

            // Unlike Address, Authentication is created only when the source has one; otherwise it
            // stays as the new CDeviceData sets it.
            if (_DeviceData.Authentication != null)
            {
                DataObjectV79.Device.UserAuth.CAuthSetting dest = null;
                __DeviceData.Authentication = new DataObjectV79.Device.CAuthentication();
                // dest starts as null, so the converter is given no existing target, and its
                // return value is stored directly in the new authentication object.
                __DeviceData.Authentication.AuthSetting =
                    CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dest);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    __DeviceData.Authentication.UserCollection =
                        UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    // Only the track conversion receives IsMonochrome, just as only the user
                    // conversion above receives _AppOption.
                    __DeviceData.Authentication.TrackCollection =
                        CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }

            #endregion

            return __DeviceData;
        }
    }
}
