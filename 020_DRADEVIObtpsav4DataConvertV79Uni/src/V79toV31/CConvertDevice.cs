/*
 * Converts a version 79 device object and its device data into their version 31 counterparts.
 * DeviceToV31 copies six identity fields one to one. DataDataToV31 builds a new V31 data object
 * and fills its address and authentication parts by passing each non-null source collection to the
 * Address and UserAuth converters of this namespace. The app option affects only the
 * authentication part, where it supplies a flag for the auth setting and is passed on to the user
 * conversion.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v3.DataObjectV31;
using DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV31
{
    public class CConvertDevice
    {
        /// <summary>
        /// Returns a new object; _Device must be non-null, since every field is read from it with
        /// no check.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV31.CDevice DeviceToV31(DRADEVIO.bt.psa.v4.DataObjectV79.CDevice _Device)
        {
            DRADEVIO.bt.psa.v3.DataObjectV31.CDevice d = new DRADEVIO.bt.psa.v3.DataObjectV31.CDevice();

            d.FWVersion = _Device.FWVersion;
            d.HostAddress = _Device.HostAddress;
            d.MacAddress = _Device.MacAddress;
            d.ModelName = _Device.ModelName;
            d.SysName = _Device.SysName;
            d.SysObjectId = _Device.SysObjectId;
            return d;
        }

        public static DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData DataDataToV31(DRADEVIO.bt.psa.v4.DataObjectV79.Device.CDeviceData _DeviceData,
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
        {
            DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData dd = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData();
            // The address container is created even when the source has no address, so callers
            // always get a non-null Address; a collection whose source is null keeps whatever the
            // new CAddress holds.
            dd.Address = new  DRADEVIO.bt.psa.v3.DataObjectV31.Device.CAddress();

            if (_DeviceData.Address!= null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    dd.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV31.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    dd.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }



                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    dd.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }



            // Auth
            if (_DeviceData.Authentication != null)
            {
                
                // Passed by ref to the auth setting converter; it starts as null and this method
                // never reads it afterwards.
                DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting setting = null;
                dd.Authentication = new DRADEVIO.bt.psa.v3.DataObjectV31.Device.CAuthentication();
                // _AppOption is read only inside this branch, so it is used only when the source
                // has authentication data.
                bool bln2STA = _AppOption.BulkFunctionConvertUserSelect;
                dd.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref setting,bln2STA);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    dd.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    dd.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection);
                }
            }

            return dd;
        }
    }
}
