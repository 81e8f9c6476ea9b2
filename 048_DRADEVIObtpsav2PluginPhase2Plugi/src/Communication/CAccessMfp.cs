/*
 * Declares three enums of one shape, one each for abbreviation, admin and auth data, naming the
 * source each set of data is taken from: the device, a cache file, or no setting.
 */
using DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.Define;
using DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.Library;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;
using DRADEVIO.bt.psa.v2.DataObject;
using DRADEVIO.bt.psa.v2.DataObject.Device.Auth;
using DRADEVIO.bt.psa.v2.DataObject.Device.Admin;
using DRADEVIO.bt.psa.v2.DataObject.Device.Address;
using DRADEVIO.bt.psa.v2.DataObject.Device.Box;
using DRADEVIO.bt.psa.v2.DataObject.Device.Common;
using DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.Library.CMfp;
using DRADEVIO.bt.psa.v2.DataObject.Device.System.Common;
using DRADEVIO.bt.psa.v2.DataObject.Device.System;

namespace DRADEVIO.bt.psa.v2.Plugin.Phase2Plugin.Communication
{
    /// <summary>
    /// Serves only as a container for these enums; it has no members of its own.
    /// </summary>
    public class CAccessMfp
    {


        /// <summary>
        /// FromDevice is 0, FromCashFile 1 and NoSetting 2 in each of the three enums.
        /// </summary>
        public enum Abbr
        {
            FromDevice,
            FromCashFile,
            NoSetting
        }


        public enum Admin
        {

            FromDevice,
            FromCashFile,
            NoSetting
        }

        public enum Auth
        {

            FromDevice,
            FromCashFile,
            NoSetting
        }
    }
}
