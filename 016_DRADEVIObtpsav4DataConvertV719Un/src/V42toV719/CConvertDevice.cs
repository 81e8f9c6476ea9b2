/*
 * Turns V42 device objects into their V719 counterparts. DevicetoV719 copies six identity fields
 * into a new V719 device. DataDatatoV719 assembles new device data by handing each address and
 * authentication collection to the converters in the imported Address and UserAuth namespaces.
 * Sections the V42 data lacks are not converted, except that an empty Address container is always
 * created.
 */
using System;
using System.Text;

using DataObjV42 = DRADEVIO.bt.psa.v4.DataObjectV42;
using DataObjV719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using DataObjV42Device712 = DRADEVIO.bt.psa.v4.DataObjectV42.Device;
using DataObjV719Device612 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V42toV719.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V42toV719.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V42toV719
{
    public class CConvertDevice
    {
        /// <summary>
        /// Builds a fresh V719 device; _Device must not be null, because every property is read
        /// from it without a check.
        /// </summary>
        public static DataObjV719.CDevice DevicetoV719(DataObjV42.CDevice _Device)
        {
            return new DataObjV719.CDevice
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
        /// V42のデバイスデータをV719のデバイスデータに変換する
        /// </summary>
        public static DataObjV719Device612.CDeviceData DataDatatoV719(
            DataObjV42Device712.CDeviceData _DeviceData,
            CAppOption oAppOption,
            bool IsMonochrome)
        {
            // _DeviceData is used below without a check, so a null argument throws before any
            // conversion starts.
            DataObjV719Device612.CDeviceData __DeviceData = new DataObjV719Device612.CDeviceData();

            {
                // The Address container is created even when the source has none, so callers get
                // an Address whose collections were not assigned here, rather than a null Address.
                __DeviceData.Address = new DataObjV719Device612.CAddress();
                if (_DeviceData.Address != null)
                {
                    if (_DeviceData.Address.AbbrCollection != null)
                    {
                        __DeviceData.Address.AbbrCollection =
                            CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                    }

                    if (_DeviceData.Address.GroupAbbrCollection != null)
                    {
                        __DeviceData.Address.GroupAbbrCollection =
                            CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                    }

                    if (_DeviceData.Address.ProgramKeyCollection != null)
                    {
                        __DeviceData.Address.ProgramKeyCollection =
                            CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                    }
                }
            }

            // Unlike Address, Authentication is only created when the V42 data has one.
            if (_DeviceData.Authentication != null)
            {
                DataObjV719Device612.UserAuth.CAuthSetting tmpAuth = null;

                __DeviceData.Authentication = new DataObjV719Device612.CAuthentication();

                // tmpAuth starts null and is passed by reference, but the converter's return value
                // is what gets stored. The source AuthSetting is passed on without a null check.
                __DeviceData.Authentication.AuthSetting
                    = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref tmpAuth);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // oAppOption goes only to the user conversion, and IsMonochrome goes only to
                    // the track conversion below.
                    __DeviceData.Authentication.UserCollection =
                        UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    __DeviceData.Authentication.TrackCollection =
                        UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }


            return __DeviceData;
        }

    }
}
