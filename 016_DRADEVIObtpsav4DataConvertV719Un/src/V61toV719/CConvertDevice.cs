/*
 * Builds V719 device objects. DevicetoV719 copies six device fields (FWVersion, HostAddress,
 * MacAddress, ModelName, SysName, SysObjectId) into a new CDevice. DataDatatoV719 assembles a V719
 * CDeviceData from a V61 one by passing each address and authentication sub-collection to its
 * converter in the V61toV719 namespace. Source sub-collections that are null are skipped, so the
 * destination member keeps whatever the new container's constructor gave it.
 */
using System;
using System.Text;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V61toV719
{
    public class CConvertDevice
    {
        /// <summary>
        /// Returns a new object rather than the argument itself; a null _Device throws
        /// NullReferenceException at the first property read.
        /// </summary>
        static public DRADEVIO.bt.psa.v4.DataObjectV719.CDevice DevicetoV719(DRADEVIO.bt.psa.v4.DataObjectV719.CDevice _Device)
        {
            return new DRADEVIO.bt.psa.v4.DataObjectV719.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };
        }

        static public DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData DataDatatoV719(DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData _DeviceData, CAppOption _AppOption, bool IsMonochrome)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData data = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CDeviceData();
            //まず、情報取得時に格納される
            data.Address = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAddress();
            if (_DeviceData.Address != null)
            {
                if (_DeviceData.Address.AbbrCollection != null)
                {
                    data.Address.AbbrCollection = V61toV719.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (_DeviceData.Address.GroupAbbrCollection != null)
                {
                    data.Address.GroupAbbrCollection = V61toV719.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (_DeviceData.Address.ProgramKeyCollection != null)
                {
                    data.Address.ProgramKeyCollection = V61toV719.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            if (_DeviceData.Authentication != null)
            {
                // auth starts null and is passed by ref to the auth-setting converter; its value
                // after the call is not read here, and only the return value is stored.
                DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth.CAuthSetting auth = null;
                data.Authentication = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.CAuthentication();
                bool optCV = _AppOption.BulkFunctionConvertUserSelect;
                data.Authentication.AuthSetting = V61toV719.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ref auth, optCV);
                if (_DeviceData.Authentication.UserCollection != null)
                {
                    // User and track conversion both receive IsMonochrome; only user conversion
                    // also receives the whole _AppOption.
                    data.Authentication.UserCollection = V61toV719.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome);
                }
                if (_DeviceData.Authentication.TrackCollection != null)
                {
                    data.Authentication.TrackCollection = V61toV719.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome);
                }
            }
            return data;
        }

    }
}
