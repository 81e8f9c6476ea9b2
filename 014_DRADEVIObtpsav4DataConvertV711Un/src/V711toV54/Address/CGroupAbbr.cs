/*
 * Converts V711 group abbreviated-dial entries into V54 entries, one for one and in source order.
 * Each destination entry starts from SetDefault(true), then receives its number, name, send group,
 * model and refer-licence values by direct assignment. The member abbreviation numbers are copied
 * into a new list. The edit flag is mapped through CCommon.GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV54.Common;
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV54.Address
{
    /// <summary>
    /// グループ短縮モデル変換クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// 個人短縮.グループ短縮 変換
        /// </summary>
        /// <param name="sourceList">変換元グループ短縮コレクション</param>
        /// <returns>変換後グループ短縮コレクション</returns>
        public static DataObjectV54.Device.Address.CGroupAbbrCollection Convert(DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {
            // An empty source collection yields an empty result; there is no filtering.
            DataObjectV54.Device.Address.CGroupAbbrCollection retVal = new DataObjectV54.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV711.Device.Address.CGroupAbbr source in sourceList)
            {
                retVal.Add(Convert(source));
            }

            return retVal;
        }

        /// <summary>
        /// 個人短縮.グループ短縮 変換
        /// </summary>
        /// <param name="source">変換元グループ短縮モデル</param>
        /// <returns>変換後グループ短縮モデル</returns>
        public static DataObjectV54.Device.Address.CGroupAbbr Convert(DataObjectV711.Device.Address.CGroupAbbr source)
        {
            var retVal = new DataObjectV54.Device.Address.CGroupAbbr();
            retVal.SetDefault(true);

            // グループ短縮
            retVal.GroupAbbrNo = source.GroupAbbrNo;
            retVal.Name = source.Name;
            retVal.SendGroup = source.SendGroup;
            // A fresh list replaces the default one, so the destination does not share the
            // source's list and keeps the source order; an empty source list gives an empty list.
            retVal.AbbrNoList = new DataObjectV54.Device.Address.Parameter.CAbbrNoList();
            foreach (string obj in source.AbbrNoList)
            {
                retVal.AbbrNoList.Add(obj);
            }
            retVal.Model = source.Model;
            // ReferLicence is written into rather than recreated, so it must already exist after
            // construction and SetDefault. Unlike personal entries, all three licence values come
            // from the source.
            retVal.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            retVal.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retVal.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 編集フラグ
            retVal.EditFlag = CCommon.GetEditFlag(source.EditFlag);


            // 返却する
            return retVal;
        }
    }
}
