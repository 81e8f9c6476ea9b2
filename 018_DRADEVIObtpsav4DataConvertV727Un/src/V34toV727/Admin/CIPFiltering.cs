/*
 * Copies IP filtering settings from the V34 object model into the V727 one. ConvertItem fills the
 * admission and rejection parts of a destination, creating the destination when it is null. For
 * each address range it calls ConvertList, which builds a new V727 range with the same index,
 * start address and end address.
 */
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V34toV727.Admin
{
    // IPフィルタリング
    // IP filtering
    public class CIPFiltering
    {
        /// <summary>
        ///  IPフィルタリング設定の変換
        /// IP filtering setting conversion
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換先</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network.CIPFiltering ConvertItem(DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering source, ref DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // A null destination is replaced with a new object. Because the parameter is passed by
            // ref, the caller's variable receives that object as well as the return value.
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network.CIPFiltering();
            }

            DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network.CIPFiltering _IPFiltering = dest;

            // セキュリティー
            // securty 
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network.Parameter.CAdmission _Admission = _IPFiltering.Admission;
            _Admission.IsEnable = source.Admission.IsEnable;
            // Ranges are appended to the destination's existing list rather than replacing it, so
            // a destination that already holds ranges keeps them and gains the source ones after
            // them. An empty source list adds nothing.
            for (int i = 0; i <= source.Admission.AddressRangeList.Count - 1; i++)
            {
                _Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
            }

            // 排除設定
            // rejection settings
            DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network.Parameter.CRejection _Rejection = _IPFiltering.Rejection;
            _Rejection.IsEnable = source.Rejection.IsEnable;
            // Rejection ranges follow the same append rule in source order. A range's position in
            // the list matches its source position only when the destination list starts empty.
            for (int i = 0; i <= source.Rejection.AddressRangeList.Count - 1; i++)
            {
                _Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
            }

            return dest;
        }

        /// <summary>
        ///  IPアドレスの変換
        /// IP address conversion
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            return new DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            {
                Index = source.Index,
                StartAddress = source.StartAddress,
                EndAddress = source.EndAddress
            };
        }
    }
}
