/*
 * Converts the IPv6 part of a V79 IP filtering object into a V20 IP filtering object. Unlike the
 * IPv4 converter, it does not pass through V30. It builds a V23 filtering object by hand, copying
 * the IPv6 admission and rejection flags and address ranges into that object's Admission and
 * Rejection parts. It then hands the V23 object and dest to the V23→V20 converter.
 */
using System;
using System.Linq;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network;

using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter;
using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV20.Admin
{
    /// <summary>
    /// IPv6フィルタリング情報を変換するクラス
    /// </summary>
    public class CIPv6Filtering
    {
        /// <summary>
        /// IPv6フィルタリング情報のデータを変換する（V79→V20）
        /// </summary>
        /// <param name="source">V79IPフィルタリング情報</param>
        /// <param name="dest">V20IPv6フィルタリング情報</param>
        /// <returns>V20IPフィルタリング情報</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV79.Device.AdminSetting.Network.CIPFiltering source, ref global::DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int i = 0;
            global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering twVar = new global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering();
            // twVar2 refers to the same object as twVar, so everything set through twVar2 is what
            // reaches the final step.
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering twVar2 = twVar;
            twVar2.Admission.IsEnable = source.IPv6Admission.IsEnable;

            // The loop runs from 0 to Count - 1, so three ranges give num2 = 2 and indexes 0, 1
            // and 2. With an empty list the bound is -1, nothing is added, and only the enable
            // flag is carried over.
            int num2 = source.IPv6Admission.AddressRangeList.Count - 1;
            i = 0;
            while (i <= num2)
            {
                twVar2.Admission.AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList[i]));
                i++;
            }

            // Rejection is filled the same way as admission, from the IPv6 rejection flag and
            // ranges.
            twVar2.Rejection.IsEnable = source.IPv6Rejection.IsEnable;

            int num3 = source.IPv6Rejection.AddressRangeList.Count - 1;
            i = 0;
            while (i <= num3)
            {
                twVar2.Rejection.AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList[i]));
                i++;
            }

            return global::DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(twVar, ref dest);

        }

        /// <summary>
        /// IPv6フィルタリング情報：アドレス範囲リストのデータを変換する（V79→V20）
        /// </summary>
        /// <param name="sourceList">V79IPフィルタリング情報：アドレス範囲リスト</param>
        /// <returns>V20IPフィルタリング情報：アドレス範囲リスト</returns>
        public static global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // This returns the V23 range type, so the result can be added directly to the V23
            // object's lists. Index, StartAddress and EndAddress are copied unchanged.
            return new global::DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            {
                Index = sourceList.Index,
                StartAddress = sourceList.StartAddress,
                EndAddress = sourceList.EndAddress
            };
        }
    }
}
