/*
 * Converts V7.11 group address-book entries into V4.1 ones. Each source entry gets one new entry
 * in the same order, with no filtering. Each entry starts from defaults, has its number, name,
 * send group, member short numbers, model and reference permission copied field by field, and gets
 * its edit flag mapped through CCommon.GetEditFlag.
 */
using System;

using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41;

using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV41.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV41.Address
{
    /// <summary>
    /// V711→V41
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// CGroupAbbrListを変換する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV41.Device.Address.CGroupAbbrCollection Convert(DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV41.Device.Address.CGroupAbbrCollection destList = new DataObjectV41.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV711.Device.Address.CGroupAbbr source in sourceList)
            {
                // A null sourceList throws in the foreach; otherwise the output has the same
                // length and order as the input.
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// CGroupAbbr単位でのデータの変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV41.Device.Address.CGroupAbbr Convert(DataObjectV711.Device.Address.CGroupAbbr source)
        {
            // 変数初期化
            DataObjectV41.Device.Address.CGroupAbbr destGroupAbbr = new DataObjectV41.Device.Address.CGroupAbbr();
            // Defaults are applied before the copy, so any V4.1 property not set below keeps its
            // default value.
            destGroupAbbr.SetDefault(true);

            // 変換
            destGroupAbbr.GroupAbbrNo = source.GroupAbbrNo;
            destGroupAbbr.Name = source.Name;
            destGroupAbbr.SendGroup = source.SendGroup;
            //短縮番号群
            destGroupAbbr.AbbrNoList = new DataObjectV41.Device.Address.Parameter.CAbbrNoList();
            // A new CAbbrNoList is filled string by string, so the result does not share the
            // source's list, and order and duplicates are kept.
            foreach (string abbrNo in source.AbbrNoList) 
            {
                destGroupAbbr.AbbrNoList.Add(abbrNo);
            }
            destGroupAbbr.Model = source.Model;
            // All three reference-permission values are copied unchanged. The address-book entry
            // conversion does not do this: it fixes the usage type and group number.
            destGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;         //実行可能グループ番号
            destGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;   //実行可能レベル
            destGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;           //実行可能グループ使用種類
            // 編集フラグ
            destGroupAbbr.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // 戻り値作成
            return destGroupAbbr;
        }
    }
}
