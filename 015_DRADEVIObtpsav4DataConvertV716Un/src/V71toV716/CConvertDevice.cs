/*
 * Builds V716 device objects. DevicetoV716 copies six identity properties of a device into a new
 * instance. DataDatatoV716 builds a new device-data object and passes each address and
 * authentication part that the source has to the converter for that type. The result's Address is
 * always created, but its Authentication exists only when the source has one. Any part the source
 * lacks stays at the new objects' defaults.
 */
using System;
using System.Text;


using DRADEVIO.bt.psa.v4.DataObjectV71.Device;
using DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common;

using DEV79 = DRADEVIO.bt.psa.v4.DataObjectV716;


using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V74toV716.Address;


using CNPRJ = DRADEVIO.bt.psa.v4.DataObjectV716.Device.Common.CEnumDefine;
using CNSRC = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V71toV716
{
    public class CConvertDevice
    {

        /// <summary>
        /// Only FWVersion, HostAddress, MacAddress, ModelName, SysName and SysObjectId are carried
        /// over; every other property of the returned device keeps its constructor default.
        /// </summary>
        public static DEV79.CDevice DevicetoV716(DEV79.CDevice _Device)
        {
            DEV79.CDevice retDevice = new DEV79.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };

            return (retDevice);
        }

        public static DEV79.Device.CDeviceData DataDatatoV716(CDeviceData _DeviceData
                                              , CAppOption _AppOption, bool IsMonochrome)
        {
            DEV79.Device.CDeviceData deviceData = new DEV79.Device.CDeviceData();

            // Address is created before the null check, so the result always has a non-null
            // Address even when the source has no address data; any collection the source lacks
            // stays as the new CAddress leaves it.
            deviceData.Address = new DEV79.Device.CAddress();

            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    deviceData.Address.AbbrCollection =
                        UnityToUnity.V71toV716.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }

                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    deviceData.Address.GroupAbbrCollection =
                        UnityToUnity.V71toV716.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }

                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    deviceData.Address.ProgramKeyCollection =
                        UnityToUnity.V71toV716.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }


            if (_DeviceData.Authentication != null)
            {
                DEV79.Device.UserAuth.CAuthSetting authSetting = null;

                deviceData.Authentication = new DEV79.Device.CAuthentication();


                bool isConvertByUserSelect;
                // _AppOption is read only inside this branch, so a null option object fails only
                // when the source carries authentication data.
                isConvertByUserSelect = _AppOption.BulkFunctionConvertUserSelect;

                // authSetting starts as null and is passed by ref; the returned value, not that
                // variable, is what gets stored in the result.
                deviceData.Authentication.AuthSetting = UnityToUnity.V71toV716.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref authSetting, isConvertByUserSelect);

                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // IsMonochrome is passed to both the user and the track conversion, while the
                    // application options go only to the user conversion.
                    deviceData.Authentication.UserCollection =
                        UnityToUnity.V71toV716.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }

                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    deviceData.Authentication.TrackCollection =
                        UnityToUnity.V71toV716.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }

            }


            return (deviceData);
        }



    }
}
