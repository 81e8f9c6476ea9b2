/*
 * Converts V30 IP filtering settings into a V79 object. The admission and rejection parts each get
 * their enable flag and a copy of every address range, built by ConvertList. ConvertItem fills the
 * given destination, or a new one when dest is null.
 */
using System;
using System.Linq;
using CIPFilteringV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering;
using CIPFilteringV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.CIPFiltering;
using CAdmissionV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CAdmission;
using CAdmissionV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter.CAdmission;
using CRejectionV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CRejection;
using CRejectionV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter.CRejection;
using CFilteringAddressRangeV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;
using CFilteringAddressRangeV79 = DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V30toV79.Admin
{
    /// <summary>
    /// IPFiltering
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// アイテム変換
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static CIPFilteringV79 ConvertItem(CIPFilteringV30 source, ref CIPFilteringV79 dest)
        {
            // A null dest is replaced with a new object, which is returned and written back
            // through ref; otherwise the existing object is filled in place.
            if (dest == null)
            {
                dest = new CIPFilteringV79();
            }
            CIPFilteringV79 tmpDest = dest;

            // Admission and Rejection are used as they already exist on dest and are not created
            // here, so they must exist beforehand.
            CAdmissionV79 tmpAdmission = tmpDest.Admission;
            tmpAdmission.IsEnable = source.Admission.IsEnable;

            //設定＜追加
            for (int iS = 0; iS <= source.Admission.AddressRangeList.Count - 1; iS++)
            {
                // Ranges are appended, not replaced, because the list on dest is not cleared.
                // Converting a source with three ranges into a dest that already holds two leaves
                // five, with the new ones after the existing ones in source order.
                tmpAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[iS]));
            }
            //拒否＞設定
            CRejectionV79 tmpRejection = tmpDest.Rejection;
            tmpRejection.IsEnable = source.Rejection.IsEnable;

            //設定＞追加
            for (int iS = 0; iS <= source.Rejection.AddressRangeList.Count - 1; iS++)
            {
                // The rejection list follows the same append rule as the admission list.
                tmpRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[iS]));
            }
            return dest;
        }
        /// <summary>
        /// リスト変換
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static CFilteringAddressRangeV79 ConvertList(CFilteringAddressRangeV30 source)
        {
            // Each range becomes a new V79 object, with its index, start address and end address
            // copied unchanged.
            return new CFilteringAddressRangeV79()
            {
                Index = source.Index,
                StartAddress = source.StartAddress,
                EndAddress = source.EndAddress
            };
        }
    }
}
