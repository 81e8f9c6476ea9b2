/*
 * Converts a V422 device record into its V727 form. DevicetoV727 copies six identity fields of a
 * device one to one. DataDatatoV727 builds a V727 device-data object and hands each non-null
 * source collection to a converter for its type: abbreviated addresses, group addresses and
 * program keys under Address, and the authentication setting, users and tracks under UserAuth. The
 * app option goes only to the user conversion, and the monochrome flag goes only to the track
 * conversion.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV422;
using DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V422toV727
{

    public class CConvertDevice
    {
        /// <summary>
        /// CDevice
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        #region public static メソッド

        public static DataObjectV727.CDevice DevicetoV727(DataObjectV422.CDevice _Device)
        {
            // Builds a new V727 device and fills only these six fields from the source; any other
            // member keeps the value the V727 constructor gives it.
            DataObjectV727.CDevice oCDevice = new DataObjectV727.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId
            };
            return oCDevice;
        }

        /// <summary>
        /// CDeviceData
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static DataObjectV727.Device.CDeviceData DataDatatoV727(DataObjectV422.Device.CDeviceData _DeviceData,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption, bool IsMonochrome)
        {
            DataObjectV727.Device.CDeviceData oCDeviceData = new DataObjectV727.Device.CDeviceData();
            // The V727 address container is created even when the source has no address, so the
            // result always has a non-null Address. For each source collection that is null, the
            // matching collection is left as the container was constructed.
            oCDeviceData.Address = new DataObjectV727.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    oCDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    oCDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    oCDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // Unlike Address, Authentication stays unassigned on the result when the source has
            // none.
            if (_DeviceData.Authentication != null)
            {
                DataObjectV727.Device.UserAuth.CAuthSetting oCAuthSetting = null;
                oCDeviceData.Authentication = new DataObjectV727.Device.CAuthentication();
                // The setting is converted with no null check, unlike the two collections below,
                // and a null local is passed as the ref target.
                oCDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref oCAuthSetting);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    oCDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    oCDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return oCDeviceData;
        }
        #endregion

    }

}
