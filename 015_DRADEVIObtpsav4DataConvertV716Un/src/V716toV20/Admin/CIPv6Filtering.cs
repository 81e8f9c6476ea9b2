/*
 * Converts IPv6 address filtering settings from the v4 V716 model to the v2 model. Unlike the
 * other filtering converter, it skips the V716toV30 and V30toV23 stages. It builds a V23 filtering
 * object directly from the source's IPv6 admission and rejection data, then hands it to the
 * V23toV20 CIPFiltering converter. ConvertList supplies the per-range copy used while filling both
 * lists.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV20.Admin
{
    using v2.DataObject.Device.AdminSetting.Network;
    using v2.DataObject.Device.AdminSetting.Network.Parameter;
    using v4.DataObjectV716.Device.AdminSetting.Network;
    using v4.DataObjectV716.Device.AdminSetting.Network.Parameter;
    /// <summary>
    /// IPv6 Address フィルタリング変換クラス
    /// </summary>
    public class CIPv6Filtering
    {
        /// <summary>
        /// IPv6 Address フィルタリング変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="source"> 変換前データ</param>
        /// <param name="dest"> 変換後データ</param>
        /// <returns> CIPFiltering（変換後データ）</returns>
        public static v2.DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(v4.DataObjectV716.Device.AdminSetting.Network.CIPFiltering source, ref v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int i;
            v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering V23 = new v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering();
            // Admission data is written into the object V23 already exposes, so nothing has to be
            // assigned back to V23 afterwards.
            v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CAdmission admission = V23.Admission;

            admission.IsEnable = source.IPv6Admission.IsEnable;
            // The bound Count - 1 with <= visits every index once. An empty list gives -1, so the
            // body never runs and the admission list stays as the new V23 object holds it.
            for (i = 0; i <= source.IPv6Admission.AddressRangeList.Count - 1; i++)
            {
                admission.AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList[i]));
            }

            // Rejection is filled the same way into V23's own rejection object, reusing i from the
            // admission loop.
            v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CRejection rejection = V23.Rejection;

            rejection.IsEnable = source.IPv6Rejection.IsEnable;
            for (i = 0; i <= source.IPv6Rejection.AddressRangeList.Count - 1; i++)
            {
                rejection.AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList[i]));
            }
            // The caller's dest takes part only here, in the final V23toV20 stage, and its result
            // is returned.
            return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(V23, ref dest);
        }

        /// <summary>
        /// IPv6 Address フィルタリング登録一覧変換前REST[v4.0]→後COM[v2.0]
        /// </summary>
        /// <param name="sourceList"> 変換前データ</param>
        /// <returns> CFilteringAddressRange（変換後データ）</returns>
        public static v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v4.DataObjectV716.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // Builds a new V23 range rather than a v2 one, because the loops above add it to V23
            // lists; Index, StartAddress and EndAddress are the only values copied.
            v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange dest = new v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();
            dest.Index = sourceList.Index;
            dest.StartAddress = sourceList.StartAddress;
            dest.EndAddress = sourceList.EndAddress;
            return dest;
        }
    }
}
