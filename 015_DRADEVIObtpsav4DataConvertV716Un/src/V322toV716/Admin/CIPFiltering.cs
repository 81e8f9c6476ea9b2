/*
 * Copies IP address filtering settings from V3.2.2 to V7.1.6. ConvertItem fills the permit
 * (Admission) and reject (Rejection) parts of the target in place: it copies each enable flag and
 * appends every source address range, converted by ConvertList into a new range object holding its
 * index and start and end addresses.
 */
using DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V322toV716.Admin
{
    /// <summary>
    /// IPアドレスフィルタリングクラス
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// 項目のコンバートを行います
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <param name="dest">変換先</param>
        public static DataObjectV716.Device.AdminSetting.Network.CIPFiltering ConvertItem(
            DataObjectV322.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV716.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // Loop counter shared by the permit and reject loops, and reset to 0 at the start of
            // each.
            int lngCounti = 0;
            // A null target gets a new object. Otherwise Admission and Rejection on the existing
            // target must already exist, because they are used without creation.
            if (dest == null)
            {
                dest = new DataObjectV716.Device.AdminSetting.Network.CIPFiltering();
            }

            DataObjectV716.Device.AdminSetting.Network.CIPFiltering objDest = dest;

            #region "IP Address 通過/拒否設定"

            //IP address 通過設定
            CAdmission objAdmissionDest = objDest.Admission;
            objAdmissionDest.IsEnable = source.Admission.IsEnable;
            // Ranges are appended, not replaced. If the target already holds 2 permit ranges and
            // the source has 3, it ends with 5, in target-then-source order.
            for(lngCounti = 0; lngCounti <= source.Admission.AddressRangeList.Count - 1; lngCounti++)
            {
                objAdmissionDest.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[lngCounti]));
            }

            //IP address 拒否設定
            CRejection objRejectionDest = objDest.Rejection;
            objRejectionDest.IsEnable = source.Rejection.IsEnable;
            for (lngCounti = 0; lngCounti <= source.Rejection.AddressRangeList.Count - 1; lngCounti++)
            {
                objRejectionDest.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[lngCounti]));
            }

            #endregion

            // Returns the same object that dest now refers to.
            return objDest;
        }

        /// <summary>
        /// 項目リストのコンバートを行います
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <returns>変換先</returns>
        public static CFilteringAddressRange ConvertList(DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Each call returns a new range object, so the target lists never share range objects
            // with the source.
            return new CFilteringAddressRange()
            {
                Index = source.Index
                ,StartAddress = source.StartAddress
                ,EndAddress = source.EndAddress
            };
        }
    }
}
