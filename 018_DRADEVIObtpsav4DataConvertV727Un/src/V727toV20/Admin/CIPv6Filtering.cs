/*
 * Converts V727 IPv6 filtering settings into the V20 filtering model. Unlike the other converters
 * here, it skips the V30 stage: ConvertItem builds a V23 filtering object by hand and only then
 * hands it to the V23-to-V20 converter. It reads only the source's IPv6Admission and IPv6Rejection
 * members and converts each of their address ranges with this class's own ConvertList.
 */
using System;

using DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23;
using V2   = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network;
using V23  = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network;
using V23P = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter;
using V30  = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network;
using V7XX = DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network;


namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V727toV20.Admin
{
    /// <summary>
    /// IP フィルタリング
    /// </summary>
    public class CIPv6Filtering
    {
        #region ConvertItem
        /// <summary>
        /// 入力元である DataObjectV7X.CIPFiltering から DataObjectV20.CIPFilteringに変換する
        /// </summary>
        /// <param name="source">入力元である DataObjectV7X.CIPFiltering</param>
        /// <param name="dest">変換後を示す DataObjectV20.CIPFiltering</param>
        /// <returns>変換した DataObjectV20.CIPFiltering</returns>
        public static V2.CIPFiltering ConvertItem(V7XX.CIPFiltering source, ref V2.CIPFiltering dest)
        {
            int       intCount = 0;
            V23.CIPFiltering v2;

            // A new V23 object is always built here, so no earlier stage's destination is
            // involved.
            v2 = new DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering();

            // The IPv6 admission flag and ranges go into the V23 object's ordinary Admission slot,
            // so in the V20 result they appear as the plain admission list.
            v2.Admission.IsEnable = source.IPv6Admission.IsEnable;
            // The loop runs over indices 0 to Count-1 in order, which keeps the source range
            // order; an empty list adds no ranges.
            for (intCount = 0; intCount <= source.IPv6Admission.AddressRangeList.Count - 1; intCount++)
            {
                v2.Admission.AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList[intCount]));
            }

            // Rejection is handled the same way as admission: the IPv6 rejection data goes into
            // the plain Rejection slot, with ranges added in source order.
            v2.Rejection.IsEnable = source.IPv6Rejection.IsEnable;
            for (intCount = 0; intCount <= source.IPv6Rejection.AddressRangeList.Count - 1; intCount++)
            {
                v2.Rejection.AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList[intCount]));
            }

            // The hand-built V23 object enters only the last stage of the usual chain; dest is
            // passed by ref, so that stage may fill it or replace it.
            return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v2, ref dest);
        }
        #endregion
        #region ConvertList
        /// <summary>
        /// 入力元である DataObjectV7X.Parameter.CFilteringAddressRange から DataObjectV23.CFilteringAddressRangeに変換する
        /// </summary>
        /// <param name="sourceList">入力元である DataObjectV7X.Parameter.CFilteringAddressRange</param>
        /// <returns>変換した DataObjectV23.CFilteringAddressRange</returns>
        public static V23P.CFilteringAddressRange ConvertList(V7XX.Parameter.CFilteringAddressRange sourceList)
        {
            // Returns a V23 range, not a V20 one, because its output is added to the V23 object
            // built in ConvertItem. A fresh object is created for each call, and only Index,
            // StartAddress and EndAddress are copied, unchanged.
            V23P.CFilteringAddressRange  orgar = new DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();

            orgar.Index        = sourceList.Index;
            orgar.StartAddress = sourceList.StartAddress;
            orgar.EndAddress   = sourceList.EndAddress;

            return orgar;
        }
        #endregion
    }
}
