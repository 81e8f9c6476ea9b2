/*
 * Converts a V50 device and its device data into V711 objects. DevicetoV711 copies six identity
 * fields into a new V711 device. DataDatatoV711 always builds a new V711 data object with an empty
 * Address. It fills each address collection only when the matching source collection is non-null.
 * It builds Authentication only when the source has one, then converts the auth setting and, where
 * present, the user and track collections, passing the app option and the monochrome flag down.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711
{
    public class CConvertDevice
    {
        /// <summary>
        /// Copies firmware version, host and MAC address, model name, system name and object id
        /// into a new V711 device; _Device must not be null, since every field is read from it.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV711.CDevice DevicetoV711(DRADEVIO.bt.psa.v4.DataObjectV50.CDevice _Device)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.CDevice cDevice = new DRADEVIO.bt.psa.v4.DataObjectV711.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return cDevice;
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData DataDatatoV711(DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData _DeviceData, CAppOption oAppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData cDeviceData = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CDeviceData();
            // Address is created even when the source has none, so the result never has a null
            // Address, though its collections stay unset in that case.
            cDeviceData.Address = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                // Each of the three collections is converted on its own null check, so a missing
                // source collection leaves only that collection unset on the result.
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    cDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    cDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    cDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            if (_DeviceData.Authentication != null)
            {
                // The local starts as null and is handed to ConvertItem by ref; the converted
                // setting is taken from the return value.
                DRADEVIO.bt.psa.v4.DataObjectV711.Device.UserAuth.CAuthSetting cAuthSetting = null;
                cDeviceData.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV711.Device.CAuthentication();
                // Unlike the two collections below, the auth setting has no null check here and is
                // always passed to ConvertItem.
                cDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref cAuthSetting);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users get both the app option and the monochrome flag, while tracks below
                    // get only the monochrome flag.
                    cDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    cDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V50toV711.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return cDeviceData;
        }
    }
}
