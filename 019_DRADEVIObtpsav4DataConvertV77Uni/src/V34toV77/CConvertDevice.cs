/*
 * Converts device records from the V34 data model into the V77 model. DevicetoV77 copies the
 * device identity fields. DataDatatoV77 builds the V77 device data by passing the address
 * abbreviations, authentication setting, users and tracks to the per-type converters, and only the
 * user conversion receives the application option.
 */
using DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77.Common;
using DRADEVIO.bt.psa.v4.DataObjectV34;
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V34toV77
{
    public class CConvertDevice
    {
        /// <summary>
        /// Copies the six identity fields one-to-one into a new V77 object; a null argument throws
        /// NullReferenceException at the first property read.
        /// </summary>
        public static DataObjectV77.CDevice DevicetoV77(DataObjectV34.CDevice _Device)
        {
            DataObjectV77.CDevice dest = new DataObjectV77.CDevice()
            {
                FWVersion = _Device.FWVersion,
                HostAddress = _Device.HostAddress,
                MacAddress = _Device.MacAddress,
                ModelName = _Device.ModelName,
                SysName = _Device.SysName,
                SysObjectId = _Device.SysObjectId,
            };

            return dest;
        }

        public static CDeviceData DataDatatoV77(DataObjectV34.Device.CDeviceData source, CAppOption oAppOption)
        {
            DataObjectV77.Device.CDeviceData dest = new CDeviceData();
            // The address container is created even when the source has no address, so callers
            // always get a non-null Address; its abbreviation collection is filled only when the
            // source provides one.
            dest.Address = new DataObjectV77.Device.CAddress();
            if (source.Address != null && source.Address.AbbrCollection != null)
            {
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection);
            }
            // Unlike Address, Authentication stays unassigned on the result when the source has
            // none.
            if (source.Authentication != null)
            {
                // Starting from null makes ConvertItem allocate the V77 setting; it hands the
                // object back through the ref and also returns it.
                DataObjectV77.Device.UserAuth.CAuthSetting authWork = null;
                dest.Authentication = new CAuthentication();
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, ref authWork);
                if (source.Authentication.UserCollection != null)
                {
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption);
                }
                if (source.Authentication.TrackCollection != null)
                {
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection);
                }
            }
            return dest;
        }
    }
}
