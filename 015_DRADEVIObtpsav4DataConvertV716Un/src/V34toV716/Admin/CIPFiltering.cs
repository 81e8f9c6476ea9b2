/*
 * Converts an IP filtering setting from the V3.4 data object into the V7.16 one. ConvertItem
 * copies the admission and rejection enable flags and then calls ConvertList once per address
 * range in each list, in source order.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V34toV716.Admin
{
    public class CIPFiltering
    {
        #region IPフィルタリング独自定義変換Static関数群

        /// <summary>
        /// V3.4のIPフィルタリングの項目をV7.16のIPフィルタリングの項目へ変換
        /// </summary>
        /// <param name="source">変換元V3.4のIPフィルタリング</param>
        /// <returns>変換後V7.16IPフィルタリング</returns>
        public static DataObjectV716.Device.AdminSetting.Network.CIPFiltering ConvertItem(DataObjectV34.Device.AdminSetting.Network.CIPFiltering source,
            ref DataObjectV716.Device.AdminSetting.Network.CIPFiltering dest)
        {
            //カウンタ
            int countNo = 0;

            // The caller's destination is filled when given, and the same object is returned and
            // also left in the ref parameter.
            if (dest == null)
            {
                //変換先インスタンス生成
                dest = new DRADEVIO.bt.psa.v4.DataObjectV716.Device.AdminSetting.Network.CIPFiltering();
            }

            // 接続許可
            dest.Admission.IsEnable = source.Admission.IsEnable;

            // 接続許可リスト
            for (countNo = 0; countNo <= (source.Admission.AddressRangeList.Count - 1); countNo++)
            {
                // Converted ranges are appended to whatever the destination lists already hold;
                // nothing is cleared first, so a reused destination keeps its earlier ranges ahead
                // of the new ones.
                dest.Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[countNo]));
            }

            // 接続拒否
            dest.Rejection.IsEnable = source.Rejection.IsEnable;

            // 接続拒否リスト
            for (countNo = 0; countNo <= (source.Rejection.AddressRangeList.Count - 1); countNo++)
            {
                dest.Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[countNo]));
            }

            return dest;
        }

        /// <summary>
        /// Converts one range: it builds a new V7.16 range and copies Index, StartAddress and
        /// EndAddress unchanged, with no checks on order or format.
        /// </summary>
        public static CFilteringAddressRange ConvertList(DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            CFilteringAddressRange destRange = new CFilteringAddressRange();

            destRange.Index = source.Index;
            destRange.StartAddress = source.StartAddress;
            destRange.EndAddress = source.EndAddress;

            return destRange;
        }

        #endregion
    }
}
