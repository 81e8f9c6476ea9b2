/*
 * Converts V40 IP filtering settings to V79. ConvertItem copies the Admission and Rejection enable
 * flags and turns each address range into a new V79 range through ConvertList, which copies index,
 * start and end unchanged.
 */
using System;
using System.Linq;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V40toV79.Admin
{
    public class CIPFiltering
    {
        /// <summary>
        /// 管理者設定/ネットワーク設定/IPフィルタリングの変換処理
        /// </summary>
        /// <param name="source"></param>
        /// <param name="dest"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.AdminSetting.Network.CIPFiltering ConvertItem(
            DataObjectV40.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV79.Device.AdminSetting.Network.CIPFiltering dest)
        {
            // i is reused by both loops and reset to 0 by each.
            int i = 0;  //ループカウント用
            
            //変換先がNULLだったら生成する
            if (dest == null) { dest = new DataObjectV79.Device.AdminSetting.Network.CIPFiltering(); }

            //Admission
            dest.Admission.IsEnable = source.Admission.IsEnable;
            // Ranges are appended: if dest already holds entries they remain, followed by the
            // converted ones in source order. An empty source list adds nothing, and
            // dest.Admission must already exist.
            for (i = 0; i <= source.Admission.AddressRangeList.Count - 1; i++)
            {
                dest.Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
            }
            //Rejection
            dest.Rejection.IsEnable = source.Rejection.IsEnable;
            for (i = 0; i <= source.Rejection.AddressRangeList.Count - 1; i++)
            {
                dest.Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
            }


            // dest is both returned and updated through ref, so the caller sees the same object
            // either way.
            return dest;
        }

        /// <summary>
        /// IPアドレスリストを変換する共通処理
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange ConvertList(
            DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Start and end addresses are copied without parsing or ordering checks, so a range
            // whose start lies past its end stays that way.
            DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange objResult
                = new DataObjectV79.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
                {
                    Index = source.Index,
                    StartAddress = source.StartAddress,
                    EndAddress = source.EndAddress
                };

            return objResult;
        }
    }
}
