/*
 * Converts the V322 IP filtering settings, an admission rule and a rejection rule each with an
 * enable flag and a list of address ranges, into the V719 form. ConvertItem copies each enable
 * flag and turns every range into a new V719 range through ConvertList.
 */
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V322toV719.Admin
{
    /// <summary>
    /// UV_322の管理者用のIFFilteringをV719用に変換するクラス
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// V322のIPFiltering設定をV719のIPFiltering設定に変換する
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int intIndex = 0;

            // A passed destination is reused; otherwise a new one is created and stored back
            // through dest.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.CIPFiltering();
            }

            dest.Admission.IsEnable = source.Admission.IsEnable;

            // Ranges are appended in source order to the list dest already holds, and that list is
            // not cleared first. For example, reusing a dest that has 2 admission ranges with a
            // source holding 3 leaves 5.
            for (intIndex = 0; intIndex <= source.Admission.AddressRangeList.Count - 1; intIndex++)
            {
                dest.Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[intIndex]));
            }

            // The rejection rule follows the same pattern: the flag is copied, then its ranges are
            // appended.
            dest.Rejection.IsEnable = source.Rejection.IsEnable;

            for (intIndex = 0; intIndex <= source.Rejection.AddressRangeList.Count - 1; intIndex++)
            {
                dest.Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[intIndex]));
            }
            return dest;
        }

        /// <summary>
        /// CFiltering用の変換
        /// </summary>
        /// <param name="source">V322のCFilteringAddressRange</param>
        /// <returns>CFilteringAddressRange</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Each call builds a separate V719 range with Index, StartAddress and EndAddress
            // copied unchanged, so no range object is shared with the source.
            return new DRADEVIO.bt.psa.v4.DataObjectV719.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            {
                Index = source.Index,
                StartAddress = source.StartAddress,
                EndAddress = source.EndAddress
            };
        }
    }
}
