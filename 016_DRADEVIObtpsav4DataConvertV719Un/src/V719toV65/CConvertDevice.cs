/*
 * Converts DataObjectV719 device objects into DataObject664SP ones. DevicetoV65 copies six
 * identity fields onto a new object. DataDatatoV65 builds a new CDeviceData and fills its Address
 * and Authentication parts by handing each source collection to the Address and UserAuth
 * converters, but only when that part is present. Option flags from _AppOption and IsMonochrome
 * are passed through to the user and track converters.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV65;
using DRADEVIO.bt.psa.v4.DataObjectV65.Device;
using DataObject719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using DataObject664SP = DRADEVIO.bt.psa.v4.DataObjectV65;
using Common                        = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66s.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV65
{
    /// <summary>
    /// Device型を、各Device型へ変換する処理
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// Device型を、CDevice型へ変換
        /// </summary>
        /// <param name="_Device">変換する機器情報</param>
        public static DataObject664SP.CDevice DevicetoV65(DataObject719.CDevice _Device)
        {
            // A new object is built on each call and only the six fields below are set, so every
            // other member keeps its default value.
            DataObject664SP.CDevice deviceV4 = new DataObject664SP.CDevice();

            // メンバ情報をセット
            deviceV4.FWVersion = _Device.FWVersion;
            deviceV4.HostAddress = _Device.HostAddress;
            deviceV4.MacAddress = _Device.MacAddress;
            deviceV4.ModelName = _Device.ModelName;
            deviceV4.SysName = _Device.SysName;
            deviceV4.SysObjectId = _Device.SysObjectId;

            return deviceV4;
        }

        /// <summary>
        /// デバイスデータ型を変換
        /// </summary>
        /// <param name="_DeviceData">V4データ型</param>
        public static DataObject664SP.Device.CDeviceData DataDatatoV65(DataObject719.Device.CDeviceData _DeviceData,
                                                                       DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption,
                                                                       bool IsMonochrome)
        {
            // NullReferenceException対策
            DataObject664SP.Device.CDeviceData DeviceData = new DataObject664SP.Device.CDeviceData();
            // Address is created even when the source has none, so the result never has a null
            // Address. Any collection missing from the source keeps whatever the new CAddress
            // holds.
            DeviceData.Address = new DataObject664SP.Device.CAddress();
            if (null != _DeviceData.Address)
            {
                if (null != _DeviceData.Address.AbbrCollection)
                {
                    DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (null != _DeviceData.Address.GroupAbbrCollection)
                {
                    DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (null != _DeviceData.Address.ProgramKeyCollection)
                {
                    DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Without source authentication data, DeviceData.Authentication is left as the new
            // CDeviceData set it.
            if (null != _DeviceData.Authentication)
            {
                // This local starts as null and is passed by ref. Only ConvertItem's return value
                // is stored on the result.
                DataObject664SP.Device.UserAuth.CAuthSetting AuthSetting = null;

                DeviceData.Authentication = new DataObject664SP.Device.CAuthentication();
                // When authentication data is present, _AppOption must be non-null, because it is
                // read here and passed on to the user and track conversions.
                bool IsUserSelect = _AppOption.BulkFunctionConvertUserSelect;
                // AuthSetting is converted without a null check on the source side, unlike the two
                // collections below.
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref AuthSetting, IsUserSelect);
                if (null != _DeviceData.Authentication.UserCollection)
                {
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (null != _DeviceData.Authentication.TrackCollection)
                {
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
                
            }
            return DeviceData;
        }
    }
}
