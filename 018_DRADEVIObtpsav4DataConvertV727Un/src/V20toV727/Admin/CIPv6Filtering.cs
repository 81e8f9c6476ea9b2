/*
 * Maps the V20 IP filtering settings straight into the IPv6 admission and rejection parts of a
 * V727 filtering object, with no intermediate versions. ConvertItem copies each side's enable flag
 * and converts every address range with ConvertList, appending the results in source order. Only
 * the IPv6 members of dest are written here.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network.Parameter;
using V20 = DRADEVIO.bt.psa.v2.DataObject;
using V30 = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V20toV727.Admin
{
    /// <summary>
    /// IPフィルタリング情報変換クラス
    /// </summary>
    public class CIPv6Filtering
    {
        /// <summary>
        /// IPフィルタリング情報項目変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns>変換先</returns>
        public static V30.Device.AdminSetting.Network.CIPFiltering
            ConvertItem(
            V20.Device.AdminSetting.Network.CIPFiltering source,
            ref V30.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // 変換先が空ならインスタンス作成
            if (dest == null)
            {
                dest = new V30.Device.AdminSetting.Network.CIPFiltering();
            }
            // v30 and dest are the same object, so the writes below land in the caller's instance,
            // which is also what gets returned.
            V30.Device.AdminSetting.Network.CIPFiltering v30 = dest;

            // The admission part is used as found on dest and is not replaced; only its flag and
            // list are written.
            V30.Device.AdminSetting.Network.Parameter.CIPv6Admission admission = v30.IPv6Admission;
            admission.IsEnable = source.Admission.IsEnable;
            // Ranges are appended, not replaced: if dest arrives with 2 ranges and the source has
            // 3, the list ends with 5.
            for (int i = 0; i < source.Admission.AddressRangeList.Count; i++)
            {
                admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
            }

            // Rejection is handled exactly like admission, from the source's Rejection part into
            // the IPv6 rejection part.
            V30.Device.AdminSetting.Network.Parameter.CIPv6Rejection reject = v30.IPv6Rejection;
            reject.IsEnable = source.Rejection.IsEnable;
            for (int i = 0; i < source.Rejection.AddressRangeList.Count; i++)
            {
                reject.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
            }

            return dest;
        }

        /// <summary>
        /// IPアドレスレンジ情報項目変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換先</returns>
        public static V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ConvertList(V20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Index, StartAddress and EndAddress are copied as they are; the address values are
            // not parsed here.
            return new V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
                {
                    Index = source.Index,
                    StartAddress = source.StartAddress,
                    EndAddress = source.EndAddress
                };
        }
    }
}
