/*
 * Builds a V20 IP filtering object from the IPv6 part of a V77 filtering setting. It does not
 * chain through V30. It copies the V77 IPv6Admission and IPv6Rejection settings straight into a
 * new V23 filtering object's Admission and Rejection, converting each range with ConvertList. It
 * then gives that V23 object and the caller's dest to the V23→V20 converter.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV77;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV77.Device.AdminSetting.Network.Parameter;

using v2_DataObject = DRADEVIO.bt.psa.v2.DataObject;
using v3_DataObject = DRADEVIO.bt.psa.v3.DataObjectV30;
using v2_DataObject_v2 = DRADEVIO.bt.psa.v2.DataObjectV23;
using V23 = DRADEVIO.bt.psa.v2.DataConvertV23;


namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV20.Admin
{
    /// <summary>
    /// IPフィルタリングが指定したIPv6アドレスの通信を許可または拒否するかどうかを設定します。
    /// </summary>
    public class CIPv6Filtering
    {
        #region "Public method"
        /// <summary>
        /// IPフィルタリング情報を作成する(V77→V20)
        /// </summary>
        /// <param name="source">変換元の情報</param>
        /// <param name="dest">返還先の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject.Device.AdminSetting.Network.CIPFiltering ConvertItem(v4.DataObjectV77.Device.AdminSetting.Network.CIPFiltering source, ref v2_DataObject.Device.AdminSetting.Network.CIPFiltering dest)
		{
			int intCnt = 0;
			// A new V23 object is built on each call. The code relies on its Admission and
			// Rejection properties being non-null right after construction.
			v2_DataObject_v2.Device.AdminSetting.Network.CIPFiltering v2 = new v2_DataObject_v2.Device.AdminSetting.Network.CIPFiltering();
			v2_DataObject_v2.Device.AdminSetting.Network.Parameter.CAdmission adition = v2.Admission;
			// source, IPv6Admission and IPv6Rejection must be non-null, or these accesses throw a
			// NullReferenceException.
			adition.IsEnable = source.IPv6Admission.IsEnable;
			// 範囲リストの最大個数指定がないのでCountのみ。
			for (intCnt = 0; intCnt <= source.IPv6Admission.AddressRangeList.Count - 1; intCnt++) 
			{
				// Ranges are added in source order with no upper limit. An empty source list
				// leaves the V23 list as constructed.
				adition.AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList[intCnt]));
			}
			v2_DataObject_v2.Device.AdminSetting.Network.Parameter.CRejection rejection = v2.Rejection;
			// The rejection flag and ranges are copied the same way as the admission ones.
			rejection.IsEnable = source.IPv6Rejection.IsEnable;
			// 範囲リストの最大個数指定がないのでCountのみ。
			for (intCnt = 0; intCnt <= source.IPv6Rejection.AddressRangeList.Count - 1; intCnt++) 
			{
				rejection.AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList[intCnt]));
			}
			// The V23 Admission and Rejection now hold the IPv6 ranges, and the V20 result is made
			// from them.
			return V23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v2, ref dest);
		}

        /// <summary>
        /// 接続先制限の制限対象のアドレス範囲情報リストを作成する
        /// </summary>
        /// <param name="sourceList">変換元の情報</param>
        /// <returns>変換先の情報</returns>
        public static v2_DataObject_v2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(v4.DataObjectV77.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // Index, StartAddress and EndAddress are copied unchanged. Nothing here parses the
            // addresses or checks their order.
            return new v2_DataObject_v2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            {
                Index = sourceList.Index,
                StartAddress = sourceList.StartAddress,
                EndAddress = sourceList.EndAddress
            };
        }

        #endregion
    }
}
