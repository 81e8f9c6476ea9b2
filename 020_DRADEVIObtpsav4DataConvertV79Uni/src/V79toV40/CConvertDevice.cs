/*
 * Maps a V79 device record and its device data into the V40 object model with static, stateless
 * methods. DeviceToV40 copies the device's identifying properties, while DataDataToV40 builds a
 * new CDeviceData whose address book is converted by the CAbbr, CGroupAbbr and CProgramKey helpers
 * and whose authentication part is converted by the UserAuth helpers. Each source sub-collection
 * is converted only when it is non-null, so an absent source part leaves the destination's default
 * in place.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV40;
using DRADEVIO.bt.psa.v4.DataObjectV40.Device;
using DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DataObjectV79Device = DRADEVIO.bt.psa.v4.DataObjectV79.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV40
{
    public class CConvertDevice
    {
        /// <summary>
        /// DeviceV79→DeviceV40
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV40.CDevice DeviceToV40(DataObjectV79.CDevice _Device)
        {
            // Only the six properties below are copied; every other member of the new V40 device
            // keeps what its constructor sets.
            DRADEVIO.bt.psa.v4.DataObjectV40.CDevice convert = new DRADEVIO.bt.psa.v4.DataObjectV40.CDevice();

            convert.FWVersion = _Device.FWVersion;
            convert.HostAddress = _Device.HostAddress;
            convert.MacAddress = _Device.MacAddress;
            convert.ModelName = _Device.ModelName;
            convert.SysName = _Device.SysName;
            convert.SysObjectId = _Device.SysObjectId;

            return convert;
        }


        /// <summary>
        /// DeviceDataV79→DeviceDataV40
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static CDeviceData DataDataToV40(DataObjectV79Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
        {
            CDeviceData convert = new CDeviceData();
            #region Address
            // The address container is created even when the source has no Address, so the result
            // always has one; its collections are replaced only when the matching source
            // collection exists.
            convert.Address = new CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    convert.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    convert.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    convert.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            #endregion Address

            #region Authentication
            // Unlike Address, Authentication is created only when the source has it, and
            // _AppOption is read only inside this branch.
            if (_DeviceData.Authentication != null)
            {
                CAuthSetting addAuthSetting = null;
                convert.Authentication = new CAuthentication();
                // The bulk-conversion choice from the application options goes to the AuthSetting
                // conversion, and the whole option object goes to the user conversion.
                bool bulkmode = _AppOption.BulkFunctionConvertUserSelect;
                convert.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref addAuthSetting, bulkmode);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    convert.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    convert.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }
            #endregion Authentication

            return convert;
        }
    }
}
