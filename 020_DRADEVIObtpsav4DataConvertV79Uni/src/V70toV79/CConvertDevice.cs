/*
 * Builds V79 device objects. DevicetoV79 makes a new CDevice that carries six identity properties
 * of the given one. DataDatatoV79 turns a V70 CDeviceData into a new V79 CDeviceData in two
 * blocks, address book first and then authentication, and hands each sub-collection to the Address
 * and UserAuth converter classes. A source collection that is null is simply not assigned. The two
 * methods share no state and can be called in any order.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV70.Device;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth;


namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V70toV79
{
    /// <summary>
    /// CDevice, CDevoceData𔼓wC(Ŗpς)Ēpš²®·é
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// CDevice ðēVæØŲÐé·é
        /// </summary>
        /// <param name="_Device">OwVæØ</param>
        /// <returns>ÐµDeviceæØ</returns>
        public static DataObjectV79.CDevice DevicetoV79(DataObjectV79.CDevice _Device)
        {
            // The result is a separate instance, so setting properties on it later does not change
            // _Device; _Device must be non-null.
            DataObjectV79.CDevice destDevice = new DRADEVIO.bt.psa.v4.DataObjectV79.CDevice();
            destDevice.SysName = _Device.SysName;
            destDevice.FWVersion = _Device.FWVersion;
            destDevice.HostAddress = _Device.HostAddress;
            destDevice.MacAddress = _Device.MacAddress;
            destDevice.ModelName = _Device.ModelName;
            destDevice.SysObjectId = _Device.SysObjectId;
            return destDevice;
        }

        /// <summary>
        /// CDeviceData ðēVæØŲÐé·é
        /// </summary>
        /// <param name="_DeviceData">OwVæØ</param>
        /// <param name="_AppOption">CõæZbgûj</param>
        /// <returns>ÐµDeviceDataæØ</returns>
        public static DataObjectV79.Device.CDeviceData DataDatatoV79(DataObjectV70.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            // _DeviceData must be non-null. _AppOption is dereferenced only when the source has
            // Authentication.
            DataObjectV79.Device.CDeviceData destData = new DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData();
            #region lXg

            // Address is allocated unconditionally, even when the source has no Address, so
            // callers get an empty address book rather than null.
            destData.Address = new DataObjectV79.Device.CAddress();

            //CAbbrCollection
            if (_DeviceData.Address != null)
            {
                // Each address collection is converted only when present; a null source collection
                // leaves the matching destination property at whatever the new CAddress holds.
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    destData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                //CGroupAbbrCollection
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    destData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                //CProgramKeyCollection
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    destData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            #endregion

            #region F

            // With no source Authentication, destData.Authentication is not assigned here and
            // keeps the value the CDeviceData constructor gives it.
            if (_DeviceData.Authentication != null)
            {
                // Passed by ref as null, so ConvertItem gets no existing target; the return value
                // of ConvertItem, not this variable, is what gets stored.
                CAuthSetting AuthSetting_dest = null;
                destData.Authentication = new DataObjectV79.Device.CAuthentication();
                bool IsUseUserSelectString = _AppOption.BulkFunctionConvertUserSelect;
                destData.Authentication.AuthSetting = DataConvertV79.UnityToUnity.V70toV79.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref AuthSetting_dest, IsUseUserSelectString);


                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users receive the full option set and the monochrome flag, while tracks
                    // below receive only the monochrome flag.
                    destData.Authentication.UserCollection = DataConvertV79.UnityToUnity.V70toV79.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    destData.Authentication.TrackCollection = DataConvertV79.UnityToUnity.V70toV79.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            #endregion

            return destData;
        }
    }
}
