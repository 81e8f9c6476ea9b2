/*
 * Converts the V7.22 IPv6 admission and rejection filtering settings into a V2.0 IP filtering
 * object. The IPv6 data is copied by hand into the IPv4-shaped admission and rejection parts of a
 * new V2.3 filtering object, which is then handed straight to the V2.3-to-V2.0 converter, so the
 * V3.0 stage used by the other converters is not involved. ConvertList does the per-range copy for
 * ConvertItem.
 */
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV20.Admin;
using System;
using System.Linq;
using V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V722toV20.Admin
{
    public class CIPv6Filtering
    {
        #region データ変換

        /// <summary>
        /// IPフィルタリング設定を変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <param name="dest">変換対象</param>
        /// <returns>変換後</returns>
        public static DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
             ConvertItem(
             DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.CIPFiltering source,
              ref DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // One counter serves both copy loops; each loop resets it to 0 before use.
            int i = 0;
            //データを設定
            //IPv6のデータをIPv4へ入れてV23を介してV20を作る（大変わかりづらいですが）
            DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering BridgeData =
                new DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering();

            #region IPv4へのデータ移行 IPフィルタリング(アドミッション)

            // Admission keeps its enable flag and every range in list order; with the bound Count
            // - 1, a list of 3 copies indices 0, 1 and 2, and an empty list copies none.
            BridgeData.Admission.IsEnable = source.IPv6Admission.IsEnable;

            //アドレスリストの数だけ移行
            for (i = 0; (i <= source.IPv6Admission.AddressRangeList.Count - 1); i++)
            {
                //文字列リストにデータを入れる
                BridgeData.Admission.AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList[i]));
            }
            #endregion

            #region IPv4へのデータ移行 IPフィルタリング（リジェクション)

            // Rejection is filled the same way but into the bridge's rejection part, after
            // admission, so the two lists stay separate.
            BridgeData.Rejection.IsEnable = source.IPv6Rejection.IsEnable;

            //アドレスリストの数だけ移行
            for (i = 0; i <= source.IPv6Rejection.AddressRangeList.Count - 1; i++)
            {
                //文字列リストにデータを入れる
                BridgeData.Rejection.AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList[i]));
            }
            #endregion
            //処理実施
            return V23toV20.Admin.CIPFiltering.ConvertItem(BridgeData, ref dest);
        }

        /// <summary>
        /// アドレスレンジを変換
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換結果</returns>
        public static DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ConvertList(
            DRADEVIO.bt.psa.v4.DataObjectV722.Device.AdminSetting.Network.Parameter.CFilteringAddressRange sourceList)
        {
            // Only Index, StartAddress and EndAddress are set on a new V2.3 range, each assigned
            // unchanged from the source; a null sourceList throws on the first property read.
            return new DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            {
                Index = sourceList.Index,
                StartAddress = sourceList.StartAddress,
                EndAddress = sourceList.EndAddress
            };
        }
        #endregion

    }
}
