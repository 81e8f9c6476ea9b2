/*
 * Copies a V31 IP filtering setting into a V79 one. ConvertItem creates the destination when the
 * caller passes null, copies the admission and rejection enable flags, and appends each source
 * address range after converting it with ConvertList. The destination is written back through the
 * ref parameter and also returned, so both refer to the same object. Ranges are added to the lists
 * already in the destination, so a reused destination keeps any ranges it held before.
 */
using System;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.AdminSetting.Network.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V31toV79.Admin
{
    /// <summary>
    /// IPフィルタリング出力コンバーター
    /// </summary>
    public class CIPFiltering
    {
        #region IPフィルタリング

        #region IPフィルタリング出力コンバーター

        /// <summary>
        /// IPフィルタリング出力コンバーター
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <param name="dest">変換先データ</param>
        /// <returns>変換後データ</returns>
        public static DataObjectV79.Device.AdminSetting.Network.CIPFiltering ConvertItem(v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering source, ref DataObjectV79.Device.AdminSetting.Network.CIPFiltering dest)
        {
            int i = 0;

            if (dest == null)
            {
                dest = new DataObjectV79.Device.AdminSetting.Network.CIPFiltering();
            }
            // Alias of dest, so every change below lands in the object the caller receives through
            // ref and through the return value.
            DataObjectV79.Device.AdminSetting.Network.CIPFiltering cIPFiltering = dest;

            // Admission is read from the destination, not created here, so it must already exist
            // on a new or reused object.
            CAdmission admission = cIPFiltering.Admission;
            admission.IsEnable = source.Admission.IsEnable;
            // Runs from 0 to Count - 1; an empty source list adds nothing and leaves only the
            // enable flag copied.
            for (i = 0; i <= source.Admission.AddressRangeList.Count - 1; i++)
            {
                admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList[i]));
            }

            // Rejection is handled exactly like Admission and has the same need for an existing
            // object.
            CRejection rejection = cIPFiltering.Rejection;
            rejection.IsEnable = source.Rejection.IsEnable;
            for (i = 0; i <= source.Rejection.AddressRangeList.Count - 1; i++)
            {
                rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList[i]));
            }

            return dest;
        }

        #endregion IPフィルタリング出力コンバーター

        #region リストの変換

        /// <summary>
        /// アドレス範囲の変換
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <returns>変換後データ</returns>
        public static CFilteringAddressRange ConvertList(v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange source)
        {
            // Builds a new range for each call, so source and destination never share an entry;
            // index, start and end addresses are copied as they are.
            var wk_Item = new CFilteringAddressRange();
            {
                wk_Item.Index = source.Index;
                wk_Item.StartAddress = source.StartAddress;
                wk_Item.EndAddress = source.EndAddress;
            }
            return wk_Item;
        }

        #endregion リストの変換
        #endregion IPフィルタリング
    }
}
