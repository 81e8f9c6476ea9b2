/*
 * Converts device data held in the V719 layout into new V55 objects. DeviceToV55 copies the device
 * identity fields one to one. DataDataToV55 builds the address book and user authentication parts:
 * it hands each non-null source collection to the converter class for that part and stores what
 * that converter returns on the new target. Both methods are static and keep no state between
 * calls.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV55.Address;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV55.UserAuth;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV55
{
    public class CConvertDevice
    {
        /// <summary>
        /// f[^Nxðg»·éB
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV55.CDevice DeviceToV55(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {
            // A null _Device throws NullReferenceException on the first copy below. The target is
            // a new object, so any field not copied here keeps the value the V55 constructor gives
            // it.
            DRADEVIO.bt.psa.v4.DataObjectV55.CDevice pDevice = new DRADEVIO.bt.psa.v4.DataObjectV55.CDevice();
            pDevice.FWVersion = _Device.FWVersion;
            pDevice.HostAddress = _Device.HostAddress;
            pDevice.MacAddress =  _Device.MacAddress;
            pDevice.ModelName = _Device.ModelName;
            pDevice.SysName = _Device.SysName;
            pDevice.SysObjectId = _Device.SysObjectId;

            return pDevice;
        }


        /// <summary>
        /// CfDataDataðgg·éB
        /// </summary>
        /// <param name="_DeviceData"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData DataDataToV55(DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData _DeviceData, 
            DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption, bool IsMonochrome)
        {
            // The target Address is created before the source is checked, so the result always has
            // an Address even when the source has none. Each of its three collections is filled
            // only when the matching source collection is non-null; otherwise it keeps its
            // constructor value.
            DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData pDeviceData = new DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData();
            pDeviceData.Address = new DataObjectV55.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    pDeviceData.Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection); 
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    pDeviceData.Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    pDeviceData.Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }


            // Authentication is built only when the source has one. Without it, the result's
            // Authentication stays as the V55 constructor leaves it and _AppOption is never read,
            // so _AppOption may then be null.
            if (_DeviceData.Authentication != null)
            {
                // pAuthSetting starts null and is passed by ref to ConvertItem. The result keeps
                // the value ConvertItem returns, not this variable.
                DataObjectV55.Device.UserAuth.CAuthSetting pAuthSetting = null;
                pDeviceData.Authentication = new DataObjectV55.Device.CAuthentication();

                // The bulk function-convert choice from the application options is passed to the
                // auth setting converter as its last argument.
                bool IsSelectedUserAuthFunctionalLimitConvert = _AppOption.BulkFunctionConvertUserSelect;
                pDeviceData.Authentication.AuthSetting
                    = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref pAuthSetting, IsSelectedUserAuthFunctionalLimitConvert);

                // Users and tracks are converted only when their source collections exist, and
                // only the track conversion receives IsMonochrome.
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    pDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    pDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome);
                }
            }

            return pDeviceData;
        }
    }
}
