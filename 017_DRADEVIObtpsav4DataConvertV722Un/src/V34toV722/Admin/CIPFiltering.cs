/*
 * Copies an IP filter setting from the V34 data object into the V722 one. ConvertItem creates the
 * destination when the caller passes null, then fills its permit (Admission) and deny (Rejection)
 * parts, calling ConvertList once per address range to build each V722 range. Both parts are
 * written into the nested objects the destination already holds, so the returned object is the one
 * left in the ref argument. Ranges are added after any that the destination lists already contain.
 */
using System;
namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V34toV722.Admin
{
    /// <summary>
    /// IPフィルター
    /// </summary>
    public class CIPFiltering
    {
        /// <summary>
        /// 要素変換処理
        /// </summary>
        /// <param name="source">対象</param>
        /// <param name="dest">出力用クラス</param>
        /// <returns>変換結果</returns>
        public static DataObjectV722.Device.AdminSetting.Network.CIPFiltering ConvertItem(
            DataObjectV34.Device.AdminSetting.Network.CIPFiltering source
            , ref DataObjectV722.Device.AdminSetting.Network.CIPFiltering dest
            )
        {
            // 要素カウンタ
            int index = 0;

            // 多重取り込み対応
            if (dest == null)
            {
                // A null dest is replaced here, and because dest is ref the caller's variable also
                // receives the new object.
                dest = new DataObjectV722.Device.AdminSetting.Network.CIPFiltering();
            }

            // 許可
            DataObjectV722.Device.AdminSetting.Network.CIPFiltering destWork = dest;
            DataObjectV722.Device.AdminSetting.Network.Parameter.CAdmission varAdmission = destWork.Admission;
            varAdmission.IsEnable = source.Admission.IsEnable;

            // Ranges are appended in source order and the list is not cleared first, so calling
            // twice on the same dest lists each range twice; the reject list below follows the
            // same rule.
            for (index = 0; index <= source.Admission.AddressRangeList.Count - 1; index++)
            {
                varAdmission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[index]));
            }


            // 拒否
            DataObjectV722.Device.AdminSetting.Network.Parameter.CRejection varRejection = destWork.Rejection;
            varRejection.IsEnable = source.Rejection.IsEnable;

            for (index = 0; index <= source.Rejection.AddressRangeList.Count - 1; index++)
            {
                varRejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[index]));
            }
            return dest;
        }

        /// <summary>
        /// IP制限リスト変換処理
        /// </summary>
        /// <param name="source">変換前</param>
        /// <returns>変換結果</returns>
        public static DataObjectV722.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(
            DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source
            )
        {
            // 許可IP
            DataObjectV722.Device.AdminSetting.Network.Parameter.CFilteringAddressRange varAddress
                = new DataObjectV722.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();

            // A fresh range object is built for each entry, so the V722 list shares no range
            // object with the V34 one; index and both addresses are assigned unchanged.
            varAddress.Index = source.Index;
            varAddress.StartAddress = source.StartAddress;
            varAddress.EndAddress = source.EndAddress;
            return varAddress;
        }
    }
}
