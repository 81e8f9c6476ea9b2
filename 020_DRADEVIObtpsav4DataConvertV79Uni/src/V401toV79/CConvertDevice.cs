/*
 * Converts V401 device objects into their V79 counterparts. DevicetoV79 copies six identity fields
 * into a new V79.CDevice. DataDatatoV79 builds a new V79 device data object and always gives it an
 * Address. It then fills each address collection and the authentication part only when the
 * matching V401 part is non-null, handing each part to a converter class in the V401toV79
 * namespace. The app option is passed on only to the user collection converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V401toV79
{
    using System;

    using V401 = DRADEVIO.bt.psa.v4.DataObjectV401;
    using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;

    /// <summary>
    /// V401:V79 デバイス情報クラス変換
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// A null _Device throws NullReferenceException on the first property read, before any V79
        /// object is returned.
        /// </summary>
        public static V79.CDevice DevicetoV79(V401.CDevice _Device)
        {
            V79.CDevice ret = new V79.CDevice();
            ret.FWVersion = _Device.FWVersion;
            ret.HostAddress = _Device.HostAddress;
            ret.MacAddress = _Device.MacAddress;
            ret.ModelName = _Device.ModelName;
            ret.SysName = _Device.SysName;
            ret.SysObjectId = _Device.SysObjectId;
            return ret;
        }

        public static V79.Device.CDeviceData DataDatatoV79(V401.Device.CDeviceData _DeviceData, DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _AppOption)
        {
            V79.Device.CDeviceData ret = new V79.Device.CDeviceData();
            // Address is created even when the source has none, so callers always get an address
            // object whose collections are set only for the non-null source collections.
            ret.Address = new V79.Device.CAddress();
            if (null != _DeviceData.Address)
            {
                if (null != _DeviceData.Address.AbbrCollection)
                {
                    ret.Address.AbbrCollection = V401toV79.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection);
                }
                if (null != _DeviceData.Address.GroupAbbrCollection)
                {
                    ret.Address.GroupAbbrCollection = V401toV79.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection);
                }
                if (null != _DeviceData.Address.ProgramKeyCollection)
                {
                    ret.Address.ProgramKeyCollection = V401toV79.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection);
                }
            }
            // Authentication is assigned only inside this branch, so a source without
            // authentication leaves the V79 property at whatever the V79 constructor set.
            if (null != _DeviceData.Authentication)
            {
                // Starting from null makes ConvertItem allocate a fresh V79.CAuthSetting and store
                // it back here through the ref parameter.
                V79.Device.UserAuth.CAuthSetting objAuthSetting = null;
                ret.Authentication = new V79.Device.CAuthentication();
                // Unlike the collections below, AuthSetting is not checked here, so the source
                // Authentication must carry a non-null AuthSetting because ConvertItem reads its
                // members at once.
                ret.Authentication.AuthSetting = V401toV79.UserAuth.CAuthSetting.ConvertItem(
                    _DeviceData.Authentication.AuthSetting,
                    ref objAuthSetting);
                if (null != _DeviceData.Authentication.UserCollection)
                {
                    // _AppOption is forwarded only to the user collection conversion.
                    ret.Authentication.UserCollection = V401toV79.UserAuth.CUser.CreateCollection(
                        _DeviceData.Authentication.UserCollection,
                        _AppOption);
                }
                if (null != _DeviceData.Authentication.TrackCollection)
                {
                    ret.Authentication.TrackCollection = V401toV79.UserAuth.CTrack.CreateCollection(
                        _DeviceData.Authentication.TrackCollection);
                }
            }
            return ret;
        }
    }
}
