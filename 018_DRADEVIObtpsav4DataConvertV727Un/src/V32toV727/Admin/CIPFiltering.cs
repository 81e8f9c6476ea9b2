/*
 * Converts an IP filter setting from the V32 object model into the V727 one. ConvertItem fills the
 * destination and creates it when the caller passes null. For both the admission filter and the
 * rejection filter it copies the enable switch and runs each source address range through
 * ConvertList. ConvertList builds a new destination range with the same index, start address and
 * end address.
 */
using System;
using System.Linq;
using DestNetwork = DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network;
using SrcNetwork = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network;
using SrcParameter = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V32toV727.Admin
{
    public class CIPFiltering
    {
        /// <summary>
        /// IPフィルタリング変換メソッド
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換後データ</param>
        /// <returns>変換後データ</returns>
        public static DestNetwork.CIPFiltering ConvertItem(SrcNetwork.CIPFiltering source, ref DestNetwork.CIPFiltering dest)
        {
            int i = 0;

            // A null dest is replaced through the ref parameter, so the caller's variable and the
            // return value both point at the object filled below.
            if (dest == null)
                dest = new DestNetwork.CIPFiltering();

            var objCIPFiltering = dest;

            // 通すアドレスフィルター
            var admission = objCIPFiltering.Admission;
            admission.IsEnable = source.Admission.IsEnable;
            // Ranges are appended, not replaced: a reused dest keeps any ranges it already held,
            // and the new ones follow in source order.
            for (i = 0; i <= source.Admission.AddressRangeList.Count - 1; i++)
            {
                admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
            }

            // 通さないアドレスフィルター
            var rejection = objCIPFiltering.Rejection;
            rejection.IsEnable = source.Rejection.IsEnable;
            for (i = 0; i <= source.Rejection.AddressRangeList.Count - 1; i++)
            {
                rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
            }

            return dest;
        }

        /// <summary>
        /// IPフィルターモードの範囲アドレス変換メソッド
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <returns>変換後データ</returns>

        public static CFilteringAddressRange ConvertList(SrcParameter.CFilteringAddressRange source)
        {
            return new CFilteringAddressRange()
            {
                Index = source.Index,
                StartAddress = source.StartAddress,
                EndAddress = source.EndAddress
            };
        }

    }
}
