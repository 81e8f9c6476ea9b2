/*
 * Converts V54 device objects into V719 ones. DevicetoV719 copies six identity properties into a
 * new device. DataDatatoV719 builds new device data: it always creates an address book, creates an
 * authentication part only when the source has one, and fills each sub-collection only when its
 * source collection is non-null by handing it to the Address and UserAuth converters. The
 * application options give the user-select flag for auth settings and, together with IsMonochrome,
 * reach the user conversion.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Common;

using CDateV72 = DRADEVIO.bt.psa.v4.DataObjectV719.CDevice;

using CDateV54 = DRADEVIO.bt.psa.v4.DataObjectV54.CDevice;

using CDateV72AddressBook = DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAddress;
using CDateV72UserAuthentication = DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAuthentication;



namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V54toV719
{
    /// <summary>
    /// DeviceDataクラスを扱う
    /// </summary>
    public class CConvertDevice
    {
        #region CDevice関連

        /// <summary>
        /// V54CDeviceからV719CDeviceへ変換する
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static CDateV72 DevicetoV719(CDateV54 _Device)
        {
            // Only these six properties are carried over, so every other member of the new device
            // keeps what its constructor sets.
            CDateV72 DestinationDevice = new CDateV72()
            {
                FWVersion = _Device.FWVersion, HostAddress = _Device.HostAddress, MacAddress = _Device.MacAddress, ModelName = _Device.ModelName, SysName = _Device.SysName, SysObjectId = _Device.SysObjectId
            };

            return DestinationDevice;
        }

        #endregion CDevice関連

        #region CDeviceData関連

        /// <summary>
        /// V54CDeviceDataをV719CDeviceDataに変換する
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <param name="_AppOption"></param>
        /// <param name="IsMonochrome"></param>
        /// <returns></returns>
        public static DataObjectV719.Device.CDeviceData DataDatatoV719(DataObjectV54.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            var DestinationDeviceData = new DataObjectV719.Device.CDeviceData();

            // The address book is created even when the source has none, so callers always get a
            // non-null Address, though its collections may stay at their defaults.
            DestinationDeviceData.Address = new CDateV72AddressBook();
            
            if (_DeviceData.Address != null)
            {
                // Each collection is converted only when present; a null source collection leaves
                // the destination collection as the constructor made it.
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    DestinationDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    DestinationDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    DestinationDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Without source authentication data, Authentication on the result stays at its
            // constructor default.
            if (_DeviceData.Authentication != null)
            {
                // AfterdeviceData starts null and is passed by ref, but only the return value of
                // ConvertItem is stored below.
                DataObjectV719.Device.UserAuth.CAuthSetting AfterdeviceData = null;

                DestinationDeviceData.Authentication = new CDateV72UserAuthentication();

                var SearchInfoFlag = _AppOption.BulkFunctionConvertUserSelect;

                // AuthSetting has no null test of its own here, so what happens with a null source
                // setting depends on ConvertItem.
                DestinationDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref AfterdeviceData, SearchInfoFlag);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // Users get both the options and IsMonochrome, while tracks below get only
                    // IsMonochrome.
                    DestinationDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    DestinationDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return DestinationDeviceData;
        }

        #endregion CDeviceData関連

    }
}
