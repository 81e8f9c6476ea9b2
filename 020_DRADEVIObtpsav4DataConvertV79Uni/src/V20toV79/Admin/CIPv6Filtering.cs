/*
 * Fills the IPv6 admission and rejection settings of a v7.9 filtering object from a v2 filtering
 * object. Each range is converted directly here instead of passing through intermediate model
 * versions. ConvertItem copies the v2 admission and rejection enable flags and uses ConvertList to
 * translate the address ranges one entry at a time.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V20toV79.Admin
{
    using DataObject = DRADEVIO.bt.psa.v2.DataObject;

    /// <summary>
    /// IPv6フィルタリング変換クラス
    /// </summary>
    public class CIPv6Filtering
    {
        #region 情報

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <param name="dest">変換後オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV79.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int intCount = 0;
            // When the caller passes null, a new object is created and assigned through ref, so
            // the caller's variable then holds the same object that is returned.
            if (dest == null) { dest = new DataObjectV79.Device.AdminSetting.Network.CIPFiltering(); }
            DataObjectV79.Device.AdminSetting.Network.CIPFiltering targetObj = dest;

            // dest is changed in place through these member references, and this method sets no
            // other member of dest. Ranges are appended rather than replaced, so entries already
            // in the IPv6 lists stay ahead of the converted ones.
            DataObjectV79.Device.AdminSetting.Network.Parameter.CIPv6Admission v6Admission = targetObj.IPv6Admission;
            v6Admission.IsEnable = source.Admission.IsEnable;
            // The loop runs from 0 to Count - 1. An empty source list adds nothing, and three
            // source ranges add three entries in their source order.
            for (intCount = 0; intCount <= source.Admission.AddressRangeList.Count - 1; intCount++)
            {
                v6Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[intCount]));
            }
            DataObjectV79.Device.AdminSetting.Network.Parameter.CIPv6Rejection v6Rejection = targetObj.IPv6Rejection;
            v6Rejection.IsEnable = source.Rejection.IsEnable;
            for (intCount = 0; intCount <= source.Rejection.AddressRangeList.Count - 1; intCount++)
            {
                v6Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[intCount]));
            }

            return dest;
        }

        /// <summary>
        /// オブジェクトコピー処理
        /// </summary>
        /// <param name="source">変換前オブジェクト</param>
        /// <returns>変換後オブジェクト</returns>
        public static DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Only Index, StartAddress and EndAddress are copied into a fresh object, so the
            // result does not share the source range instance.
            DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange tmpObj = new DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();

            tmpObj.Index = source.Index;
            tmpObj.StartAddress = source.StartAddress;
            tmpObj.EndAddress = source.EndAddress;
            return tmpObj;
        }

        #endregion
    }
}
