/*
 * Builds V722 device objects. One method copies the six identity properties of a device into a new
 * V722 device. The other turns V716 device data into V722 device data by passing each address and
 * authentication part that is present to the matching Address or UserAuth converter. The
 * application options and the monochrome flag are used only for the authentication part.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using V716 = DRADEVIO.bt.psa.v4.DataObjectV716;
using V722 = DRADEVIO.bt.psa.v4.DataObjectV722;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V716toV722
{
    /// <summary>
    /// Both methods are static and keep no state, so they can be called in any order.
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// デバイス情報を変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static V722.CDevice DevicetoV722(V722.CDevice _Device)
        {
            // Returns a new instance rather than the argument; only these six properties carry
            // over, and every other property keeps whatever the constructor sets.
            return new V722.CDevice()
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
        /// CDeviceData のアップコンバート
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static V722.Device.CDeviceData DataDatatoV722(V716.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            V722.Device.CDeviceData V722DeviceData = new V722.Device.CDeviceData();

            // Address is always created, even when the source has none, so the result never has a
            // null Address.
            V722DeviceData.Address = new V722.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                // Each collection is converted only when the source has it; a missing one leaves
                // the new object's collection as the constructor set it.
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    V722DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    V722DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    V722DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }

            // Unlike Address, Authentication stays null on the result when the source has none.
            if (_DeviceData.Authentication != null)
            {
                V722.Device.UserAuth.CAuthSetting dest = null;
                V722DeviceData.Authentication = new V722.Device.CAuthentication();
                // The option is passed as the IsNeedTrack flag to the authentication-setting
                // converter.
                bool IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect;

                // dest starts null and is passed by ref, but the return value is what gets stored.
                // AuthSetting has no null check here, so a null setting is left to that converter.
                V722DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref dest, IsNeedTrack);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    V722DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection,_AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    V722DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }


            return V722DeviceData;
        }
    }
}
