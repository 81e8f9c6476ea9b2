/*
 * Copies V40 device objects into new V719 objects. DevicetoV719 copies the six identity fields one
 * by one. DataDatatoV719 builds a new device-data object and passes the address-book and
 * authentication parts of the source to their own converters. Sub-collections that are null in the
 * source are skipped, so they are not assigned on the result.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataObjectV719;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.UserAuth;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719;
using V40 = DRADEVIO.bt.psa.v4.DataObjectV40;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V40toV719
{
    /// <summary>
    /// Contains the CConvertDevice class.
    /// </summary>
    public class CConvertDevice
    {
        /// <summary>
        /// Device変換
        /// </summary>
        /// <param name="_Device"></param>
        /// <returns></returns>
        public static V719.CDevice DevicetoV719(V40.CDevice _Device)
        {
            // Only the six identity properties below are carried over; every other member keeps
            // whatever the new V719 object starts with.
            V719.CDevice _Device719 = new V719.CDevice();

            _Device719.FWVersion = _Device.FWVersion;
            _Device719.HostAddress = _Device.HostAddress;
            _Device719.MacAddress = _Device.MacAddress;
            _Device719.ModelName = _Device.ModelName;
            _Device719.SysName = _Device.SysName;
            _Device719.SysObjectId = _Device.SysObjectId;

            return _Device719;
        }

        /// <summary>
        /// データ変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="oAppOption"></param>
        /// <returns></returns>
        public static V719.Device.CDeviceData DataDatatoV719(V40.Device.CDeviceData source, CAppOption oAppOption)
        {
            V719.Device.CDeviceData n = new V719.Device.CDeviceData();

            // The address container is created even when the source has no address, so callers can
            // read n.Address without a null check; only the abbreviation collection depends on the
            // source.
            n.Address = new V719.Device.CAddress();
            if (source.Address != null && source.Address.AbbrCollection != null)
                n.Address.AbbrCollection
                    = Address.CAbbr.CreateCollection(source.Address.AbbrCollection);

            if (source.Authentication != null)
            {
                // Passing a null destination makes the setting converter build and return a fresh
                // object, which is assigned to AuthSetting.
                V719.Device.UserAuth.CAuthSetting dest = null;

                // The authentication block is only created when the source has one. The source
                // AuthSetting is passed on without a null check, while the user and track
                // collections are each checked first.
                n.Authentication = new V719.Device.CAuthentication();
                n.Authentication.AuthSetting
                    = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref  dest);
                if (source.Authentication.UserCollection != null)
                    n.Authentication.UserCollection
                        = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                if (source.Authentication.TrackCollection != null)
                    n.Authentication.TrackCollection
                        = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
            }
            // The result is a new object, so later changes to it do not touch the source's
            // top-level members.
            return n;
        }
    }
}
