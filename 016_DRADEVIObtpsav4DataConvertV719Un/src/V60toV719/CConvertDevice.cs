/*
 * Builds V719 device objects. DevicetoV719 copies six identity fields of a device into a new
 * object. DataDatatoV719 turns V60 device data into V719 device data by handing each non-null part
 * to a matching converter: the address lists go to the V60toV719.Address converters and
 * authentication goes to the V60toV719.UserAuth converters. The application option and the
 * monochrome flag are passed down to the user converter, and the monochrome flag also to the track
 * converter.
 */
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V60toV719.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V60toV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device;

using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V60toV719
{
    public class CConvertDevice
    {
        /// <summary>
        /// V60toV719
        /// </summary>
        /// <param name="_Device">Device data</param>
        /// <returns>Converted data</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.CDevice DevicetoV719(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {
            // Only these six fields are carried over into the new object; every other field keeps
            // the value its constructor gives it.
            return new DRADEVIO.bt.psa.v4.DataObjectV719.CDevice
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
        /// V60toV719
        /// </summary>
        /// <param name="_DeviceData">Device data</param>
        /// <returns>Converted data</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData DataDatatoV719(DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, Boolean IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData info = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData();
            // Address is always created, so callers get an empty address object even when the
            // source has none; each list inside it is set only when its source list is non-null.
            info.Address = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    info.Address.AbbrCollection = V60toV719.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    info.Address.GroupAbbrCollection = V60toV719.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    info.Address.ProgramKeyCollection = V60toV719.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // Authentication is created only when the source has it; otherwise info.Authentication
            // stays as the constructor left it. _AppOption is read only in this branch, so it must
            // be non-null whenever the source carries authentication.
            if (_DeviceData.Authentication != null)
            {
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting authsetting = null;
                info.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAuthentication();

                bool blnApconv = _AppOption.BulkFunctionConvertUserSelect;

                // AuthSetting is handed over as it stands, while the two lists below are converted
                // only when non-null; authsetting starts as null and is not read after the call.
                info.Authentication.AuthSetting = V60toV719.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authsetting, blnApconv);
                if (_DeviceData.Authentication.UserCollection != null) info.Authentication.UserCollection = V60toV719.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                if (_DeviceData.Authentication.TrackCollection != null) info.Authentication.TrackCollection = V60toV719.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
            }


            return info;
        }
    }
}
