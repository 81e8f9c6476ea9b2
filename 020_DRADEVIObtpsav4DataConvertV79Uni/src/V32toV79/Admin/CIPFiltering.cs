/*
 * Copies an IP filtering configuration from the V32 data object into the V79 one, field by field.
 * ConvertItem fills the target's Admission and Rejection parts. It sets each IsEnable flag and
 * passes every source address range through ConvertList, which builds a new V79 range with the
 * same Index, StartAddress and EndAddress. The target is created when null, updated in place
 * through the ref parameter, and also returned.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network;
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V32toV79.Admin
{
    public class CIPFiltering
    {
        /// <summary>
        /// アイテム単位で CIPFiltering -> CIPFiltering 変換を行います
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.CIPFiltering
           ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering source,
           ref DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.CIPFiltering dest)
        {

            int i = 0;

            // A null target is replaced by a new instance, and because dest is ref, the caller's
            // variable then refers to that instance too.
            if (dest == null) { dest = new DataObjectV79.Device.AdminSetting.Network.CIPFiltering(); }

            DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.CIPFiltering cIPF = dest;

            //Admission
            DataObjectV79.Device.AdminSetting.Network.Parameter.CAdmission dA = cIPF.Admission;

            dA.IsEnable = source.Admission.IsEnable;

            // Ranges are appended, not assigned, so entries already in the target list stay ahead
            // of the copied ones: a source with 3 ranges copied into a target that already holds 2
            // gives 5.
            for (i = 0; i <= source.Admission.AddressRangeList.Count - 1; i++)
            {
                dA.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
            }

            //Rejection
            DataObjectV79.Device.AdminSetting.Network.Parameter.CRejection dR = cIPF.Rejection;

            dR.IsEnable = source.Rejection.IsEnable;

            for (i = 0; i <= source.Rejection.AddressRangeList.Count - 1; i++)
            {
                dR.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
            }


            return dest;
        }

        /// <summary>
        /// 各アイテムのコピーをおこないます
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ConvertList(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {

            // Each call returns a separate V79 range, so later edits to it do not reach the V32
            // range it came from; the three values are assigned as they are, with no check that
            // start comes before end.
            DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange dest = new DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();
            dest.Index = source.Index;
            dest.StartAddress = source.StartAddress;
            dest.EndAddress = source.EndAddress;

            return dest;

        }

    }
}
