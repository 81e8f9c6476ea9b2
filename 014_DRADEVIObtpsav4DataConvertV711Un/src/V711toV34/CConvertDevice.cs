/*
 * Converts V711 device objects into their V34 counterparts by creating new V34 objects and filling
 * them from the source. DeviceToV34 copies the identifying values of a device. DataDataToV34
 * assembles the address and authentication sections by handing each sub-collection to a per-type
 * converter and attaching the result. Sub-sections that are null in the source are skipped, so the
 * output holds only what the source carried. The application option is read only on the
 * authentication path, where it steers how settings and users are converted.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV34;

using DeviceV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device;
using sourceDeviceV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using destDeviceV711 = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using DRADEVIO.bt.psa.v4.DataObjectV711.Device.Common;

using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV34
{
    /// <summary>
    /// About Device convert code.
    /// </summary>
    /// <remarks>
    /// copy to another device.
    /// </remarks>
    public class CConvertDevice
    {

        #region DeviceToV34
        /// <summary>
        /// DeviceToChange to V34 data
        /// </summary>
        /// <param name="_Device">CDevice sourceData V711</param>
        /// <returns>CDevice</returns>
        public static DataObjectV34.CDevice DeviceToV34(DataObjectV711.CDevice _Device)
        {
            // Builds a fresh V34 device and copies six identity values across one by one; the
            // source is only read, and _Device must not be null because every line dereferences
            // it.
            DataObjectV34.CDevice convertDevice = new DataObjectV34.CDevice();
            convertDevice.FWVersion = _Device.FWVersion;
            convertDevice.HostAddress = _Device.HostAddress;
            convertDevice.MacAddress = _Device.MacAddress;
            convertDevice.ModelName = _Device.ModelName;
            convertDevice.SysName = _Device.SysName;
            convertDevice.SysObjectId = _Device.SysObjectId;
            return convertDevice;
        }
        #endregion

        #region DataDataToV34
        /// <summary>
        /// DeviceDataToChange to V34 data
        /// </summary>
        /// <param name="_DeviceData">DeviceData V711.</param>
        /// <param name="_AppOption">the APPOHYION.</param>
        /// <returns>DeviceData V34</returns>
        public static DeviceV34.CDeviceData DataDataToV34(sourceDeviceV711.CDeviceData _DeviceData, CAppOption _AppOption)
        {
            DeviceV34.CDeviceData convertDeviceData = new DeviceV34.CDeviceData();

            // address
            convertDeviceData.Address = new DeviceV34.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    convertDeviceData.Address.AbbrCollection = V711toV34.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    convertDeviceData.Address.GroupAbbrCollection = V711toV34.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    convertDeviceData.Address.ProgramKeyCollection = V711toV34.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            //Authentication
            if (_DeviceData.Authentication != null)
            {
                // Starts as null and is handed by ref to the settings converter below; nothing in
                // this method reads it afterwards.
                DeviceV34.UserAuth.CAuthSetting wFirstData = null;

                // Unlike the address, the authentication container is assigned only when the
                // source has one, and _AppOption must then be non-null because its flag is read on
                // the next line.
                convertDeviceData.Authentication = new DeviceV34.CAuthentication();
                bool AppOption = _AppOption.BulkFunctionConvertUserSelect;
                convertDeviceData.Authentication.AuthSetting = V711toV34.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref wFirstData, AppOption);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // The user converter receives the whole option object, whereas the settings
                    // converter above received only the bulk-convert flag.
                    convertDeviceData.Authentication.UserCollection = V711toV34.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    convertDeviceData.Authentication.TrackCollection = V711toV34.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }
            return convertDeviceData;
        }
        #endregion
    }
}
