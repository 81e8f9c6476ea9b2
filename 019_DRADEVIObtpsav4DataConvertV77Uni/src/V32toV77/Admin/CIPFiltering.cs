/*
 * Copies IP filtering settings from the older admin network object into the newer one. ConvertItem
 * fills the admission and rejection sections of the destination in the same way. For each section
 * it copies the enable flag and passes every address range through ConvertList, which builds a new
 * range object from the index and the start and end addresses. The caller's destination is used
 * when one is passed and is created otherwise, and the same object is both written back through
 * ref and returned.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V32toV77.Admin
{
    // クラス・メソッド説明
    // 管理者設定の IP フィルタリング の機能情報を変換するためのクラスです

    public class CIPFiltering
    {
        /// <summary>
        /// IP フィルタリング情報を変換する
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int intItem;

            intItem = 0;

            // A null destination gets a new object here, so afterwards the ref argument and the
            // return value both refer to it.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering();
            }

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering destCIPFiltering;
            destCIPFiltering = dest;

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CAdmission destCAdmission;
            destCAdmission = destCIPFiltering.Admission;
            destCAdmission.IsEnable = source.Admission.IsEnable;
            // Ranges are appended, not replaced: a destination that already holds two admission
            // ranges and receives three from the source ends with five. An empty source list makes
            // Count - 1 equal -1, so the loop body never runs.
            for (intItem = 0; intItem <= source.Admission.AddressRangeList.Count - 1; intItem++)
            {
                destCAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[intItem]));
            }

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CRejection destCRejection;
            destCRejection = destCIPFiltering.Rejection;
            // The rejection section follows the same steps as admission and is written into the
            // Rejection object the destination already holds.
            destCRejection.IsEnable = source.Rejection.IsEnable;
            for (intItem = 0; intItem <= source.Rejection.AddressRangeList.Count - 1; intItem++)
            {
                destCRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[intItem]));
            }

            return dest;
        }

        /// <summary>
        /// フィルタリングアドレスのリストを変換する
        /// </summary>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange destCFilteringAddressRange = null;
            // Each call returns a new object, so the destination never shares range objects with
            // the source.
            destCFilteringAddressRange = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();
            destCFilteringAddressRange.Index = source.Index;
            destCFilteringAddressRange.StartAddress = source.StartAddress;
            destCFilteringAddressRange.EndAddress = source.EndAddress;

            return destCFilteringAddressRange;
        }

    }
}
