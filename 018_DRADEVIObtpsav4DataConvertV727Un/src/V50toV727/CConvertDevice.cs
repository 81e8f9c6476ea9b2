/*
 * Converts a V50 device record and its device data into the V727 object model. DevicetoV727 copies
 * the six identity fields one to one. DataDatatoV727 builds a new V727 device-data object and
 * hands each address and authentication part to the matching V50toV727 converter, skipping any
 * source part that is null. The app option and monochrome flag are only passed through to the user
 * and track converters.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.UserAuth;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.Address;

using DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV727;
using DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727
{
    public class CConvertDevice
    {
        /// <summary>
        /// A null _Device throws NullReferenceException on the first property read, and no field
        /// beyond these six is carried over.
        /// </summary>
        public static DataObjectV72.CDevice DevicetoV727(DataObjectV50.CDevice _Device)
        {
            DataObjectV72.CDevice oRet = new DataObjectV72.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return oRet;
        }
        public static DataObjectV72.Device.CDeviceData DataDatatoV727(DataObjectV50.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV72.Device.CDeviceData oRet = new DataObjectV72.Device.CDeviceData();

            // The V727 Address object is created even when the source has no Address, so callers
            // always get a non-null Address. Its collections are assigned only when the matching
            // source collection exists.
            oRet.Address = new DataObjectV72.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    oRet.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    oRet.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    oRet.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            if (_DeviceData.Authentication != null)
            {
                // This local exists only to fill the ref parameter of ConvertItem; the return
                // value is what gets stored, and the local is not read again.
                DataObjectV72.Device.UserAuth.CAuthSetting oAuthSetting = null;
                oRet.Authentication = new DataObjectV72.Device.CAuthentication();
                // Unlike the collections, AuthSetting is passed on without a null check, so
                // ConvertItem alone decides what a missing setting turns into.
                oRet.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref oAuthSetting);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    oRet.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    oRet.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V50toV727.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection,IsMonochrome);
                }
            }

            return oRet;
        }
    }
}
