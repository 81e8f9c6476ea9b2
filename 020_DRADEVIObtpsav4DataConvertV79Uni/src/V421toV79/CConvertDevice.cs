/*
 * Copies V421 device identity data and a V421 device-data tree into new V79 objects. DevicetoV79
 * copies six identity fields one by one. DataDatatoV79 builds a fresh V79 device-data object and
 * always gives it an Address. It fills each address collection only when the source has that
 * collection, and hands the work to a matching per-type converter. Authentication is created only
 * when the source has one, and the app option and monochrome flag go only to the user and track
 * converters.
 */
using System;
using System.Text;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V421toV79
{
    /// <summary>
    /// CConvertDevice
    /// </summary>
    public class CConvertDevice
    {
        #region V421 DataObject to V79

        /// <summary>
        /// 閲覧対象のデバイス情報をV79へConvert
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DataObjectV79.CDevice DevicetoV79(DataObjectV421.CDevice _Device)
        {
            // A fresh V79 object is built on each call; any V79 device fields not assigned below
            // keep whatever the constructor gives them. A null _Device throws on the first read.
            DataObjectV79.CDevice device = new DataObjectV79.CDevice();
            device.FWVersion = _Device.FWVersion;
            device.HostAddress = _Device.HostAddress;
            device.MacAddress = _Device.MacAddress;
            device.ModelName = _Device.ModelName;
            device.SysName = _Device.SysName;
            device.SysObjectId = _Device.SysObjectId;

            return device;
        }

        /// <summary>
        /// V421のDeviceDataからV79のデータにすすめる
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.CDeviceData DataDatatoV79(
            DataObjectV421.Device.CDeviceData _DeviceData,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption oAppOption,
            bool IsMonochrome
        )
        {
            // The result is always a new object, and the source tree is only read here.
            DataObjectV79.Device.CDeviceData deviceData = new DataObjectV79.Device.CDeviceData();

            //Address
            deviceData.Address = new DataObjectV79.Device.CAddress();
            // Address is created before this check, so callers always get a non-null Address. When
            // the source has no Address, or lacks one of its collections, those collections stay
            // at their constructor values.
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    deviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    deviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    deviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
             }

            if (_DeviceData.Authentication != null)
            {
                // dstTmp is passed by ref as null, and the value ConvertItem returns is what gets
                // stored.
                DataObjectV79.Device.UserAuth.CAuthSetting dstTmp = null;

                deviceData.Authentication = new DataObjectV79.Device.CAuthentication();
                // AuthSetting is handed to ConvertItem as it is, while the two collections below
                // are converted only when present.
                deviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dstTmp);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // oAppOption is passed only to the user converter, and IsMonochrome only to
                    // the track converter below; neither affects the address conversions above.
                    deviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    deviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            // When the source has no Authentication, the result's Authentication is left as the
            // V79 constructor set it.
            return deviceData;
        }
        #endregion
    }
}
