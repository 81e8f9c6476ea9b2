/*
 * Converts IP filtering settings from the v2.0 data object to the v5.0 one by chaining three
 * single-step converters: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v5.0. Each step's result feeds
 * the next.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V20toV50.Admin
{
    public class CIPFiltering
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // v and v2 start as null and exist only to satisfy the ref parameters of the inner
            // steps. Only the caller's dest reaches the final v3.0-to-v5.0 step, and whatever that
            // step assigns to it flows back through the ref.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering v = null;
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering v2 = null;
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, ref v), ref v2), ref dest);
        }
        /// <summary>
        /// The list path has no destination argument, so each stage's return value is passed
        /// straight to the next.
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)));
        }
    }
}
