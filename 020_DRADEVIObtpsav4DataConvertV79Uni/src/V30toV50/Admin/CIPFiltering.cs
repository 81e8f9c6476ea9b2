// A thin forward: the V30 to V50 conversion stands whole in the Visual Basic part DataConvertV74
// (108), with the same DataObject types.
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV50.Admin
{
    /// <summary>
    /// Forwards to the DataConvertV74 class of the same name.
    /// </summary>
    public class CIPFiltering
    {
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering dest)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(source, ref dest);
        }

        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            return DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(source);
        }
    }
}
