/*
 * Converts group address entries from the older data objects to the newer ones. The list overload
 * calls the single-entry overload for each entry, keeping count and order. The single-entry
 * overload starts from a defaulted object, copies the group fields one by one, rebuilds the member
 * number list and sets EditFlag last.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV612.Address
{
    /// <summary>
    /// グループ宛先表更新データ変換クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// データ情報変換(データを一括で)
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <returns>変換後データ</returns>
        public static DataObjectV612.Device.Address.CGroupAbbrCollection Convert(DataObjectV79.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV612.Device.Address.CGroupAbbrCollection retCollection = new DataObjectV612.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV79.Device.Address.CGroupAbbr sorceData in sourceList)
            {
                retCollection.Add(Convert(sorceData));
            }

            return retCollection;
        }

        /// <summary>
        /// データ情報変換(一つだけ)
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <returns>変換後データ</returns>
        public static DataObjectV612.Device.Address.CGroupAbbr Convert(DataObjectV79.Device.Address.CGroupAbbr source)
        {
            DataObjectV612.Device.Address.CGroupAbbr retGroupAbbr = new DataObjectV612.Device.Address.CGroupAbbr();
            retGroupAbbr.SetDefault(true);

            retGroupAbbr.GroupAbbrNo = source.GroupAbbrNo;
            retGroupAbbr.Name = source.Name;
            retGroupAbbr.SendGroup = source.SendGroup;
            // A fresh list is built and filled in source order, so duplicates are kept and the
            // target shares no list with the source. A null source AbbrNoList makes the foreach
            // throw.
            retGroupAbbr.AbbrNoList = new DataObjectV612.Device.Address.Parameter.CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList) {
                retGroupAbbr.AbbrNoList.Add(abbrNo);
            }
            retGroupAbbr.Model = source.Model;
            // ReferLicence is not replaced, so the defaulted object must already hold one. All
            // three referral fields are copied from the source here, unlike the address entry
            // mapping, which fixes two of them.
            retGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            retGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            retGroupAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return retGroupAbbr;
        }
    }
}
