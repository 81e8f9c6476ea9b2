/*
 * Downgrades IP filtering settings and their address-range lists from Ver3.0 to Ver2.0. It chains
 * the V30toV23 converter into the V23toV20 converter and maps nothing here.
 */
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V30toV20.Admin
{
    public class CIPFiltering
    {
        static public DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // The Ver2.3 intermediate is written into a null local by ref, which leaves the
            // caller's Ver2.0 dest for the last step only.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering _dest = null;
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, ref _dest), ref dest);
        }

        /// <summary>
        /// Takes no dest: the Ver2.3 range list from the first stage is passed straight on, and the
        /// Ver2.0 result is returned.
        /// </summary>
        static public DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList));
         }
    }
}
