/*
 * Converts group address entries from the V613 objects to the V79 objects, with one new entry for
 * each source entry in the same order. Each entry starts from SetDefault(true). It then gets its
 * number, name, send group, model, referencing-licence values and member address numbers copied,
 * and its edit flag mapped by CCommon.GetEditFlag.
 */
using System;
using DataObjectV613 = DRADEVIO.bt.psa.v4.DataObjectV613;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V613toV79.Address
{
    /// <summary>
    /// グループアドレス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// 変換を行う関数
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換先リスト</returns>
        public static DataObjectV79.Device.Address.CGroupAbbrCollection Convert(DataObjectV613.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV79.Device.Address.CGroupAbbrCollection destList = new DataObjectV79.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV613.Device.Address.CGroupAbbr source in sourceList)
            {
                // No entry is filtered out, so the result has the same count as the source.
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// アイテムを変換するメソッド
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <returns>変換先アイテム</returns>
        public static DataObjectV79.Device.Address.CGroupAbbr Convert(DataObjectV613.Device.Address.CGroupAbbr source)
        {
            DataObjectV79.Device.Address.CGroupAbbr dest = new DataObjectV79.Device.Address.CGroupAbbr();
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list replaces the one from the defaults, and the member numbers are added in
            // source order, duplicates included.
            dest.AbbrNoList = new DataObjectV79.Device.Address.Parameter.CAbbrNoList();
            foreach (string no in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(no);
            }
            dest.Model = source.Model;
            // Unlike address-book entries, all three referencing values here come from the source
            // rather than being fixed.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
