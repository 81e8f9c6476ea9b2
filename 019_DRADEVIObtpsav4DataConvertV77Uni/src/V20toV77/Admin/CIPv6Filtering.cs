/*
 * Fills the IPv6 admission and rejection parts of a v77 filtering object from the v2 admission and
 * rejection settings. It copies fields directly and does not use the intermediate v23 and v30
 * converters. ConvertItem creates dest when it is null, copies each enable flag and appends every
 * address range. It uses ConvertList to turn each range into a new v77 range with the same index,
 * start and end addresses.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V20toV77.Admin
{
    /// <summary>IPアドレスフィルタリング変換クラス</summary>
    public class CIPv6Filtering
    {
        /// <summary>
        /// IPアドレスフィルタリングを変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <param name="dest">変換後</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int intCount = 0;

            // 変換後がnullの場合は新規作成する
            if (dest == null)
            {
                // Creating dest here lets callers pass null; because dest is passed by ref, the
                // caller's variable then points at the new object too.
                dest = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering();
            }

            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering _tmpObj = dest;

            //IPアドレスフィルタリングの受信を変換
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CIPv6Admission _oAdm = _tmpObj.IPv6Admission;
            _oAdm.IsEnable = source.Admission.IsEnable;
            // Ranges are appended, so ranges that dest already holds stay in place, and an empty
            // source list changes only the flag. Example: two source ranges added to one existing
            // range gives three.
            for (intCount = 0; intCount <= source.Admission.AddressRangeList.Count - 1; intCount++)
            {
                _oAdm.AddressRangeList.Add(CIPv6Filtering.ConvertList(source.Admission.AddressRangeList[intCount]));
            }
            //IPアドレスフィルタリングの拒絶を変換
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CIPv6Rejection _oRej = _tmpObj.IPv6Rejection;
            _oRej.IsEnable = source.Rejection.IsEnable;
            for (intCount = 0; intCount <= source.Rejection.AddressRangeList.Count - 1; intCount++)
            {
                // Rejection follows the same rule as admission: the flag is copied and ranges are
                // appended in source order.
                _oRej.AddressRangeList.Add(CIPv6Filtering.ConvertList(source.Rejection.AddressRangeList[intCount]));
            }
            return dest;
        }

        /// <summary>
        /// IPアドレスフィルタリングのリストを変換する
        /// </summary>
        /// <param name="source">原本</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _rtValue = default(DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange);

            // A new range is made on each call, so the output never shares an object with the
            // source range.
            _rtValue = new DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange();
            {
                _rtValue.Index = source.Index;
                _rtValue.StartAddress = source.StartAddress;
                _rtValue.EndAddress = source.EndAddress;
            }

            return _rtValue;
        }
    }
}
