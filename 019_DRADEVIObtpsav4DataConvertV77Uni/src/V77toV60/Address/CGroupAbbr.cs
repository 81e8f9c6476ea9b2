// Written from the V711toV60 copy of this class in DataConvertV711 (014), read as V7.7.
using System;
using DataObjectV77Address = DRADEVIO.bt.psa.v4.DataObjectV77.Device.Address;
using DataObjectV60Address = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V77toV60.Address
{
    /// <summary>
    /// グループ短縮情報
    /// </summary>
    public class CGroupAbbr
    {

        /// <summary>
        /// グループ短縮情報データ　コレクション変換
        /// </summary>
        /// <param name="sourceList">変換元データ</param>
        /// <returns>変換結果</returns>
        public static DataObjectV60Address.CGroupAbbrCollection Convert(DataObjectV77Address.CGroupAbbrCollection sourceList)
        {
            // The result is always a new V60 collection, and the source collection is only read.
            // An empty source gives an empty result.
            DataObjectV60Address.CGroupAbbrCollection retList = new DataObjectV60Address.CGroupAbbrCollection();

            foreach (DataObjectV77Address.CGroupAbbr source in sourceList)
            {
                // Each item goes through the single-item overload below, so the result keeps the
                // order in which the source collection enumerates.
                retList.Add(Convert(source));
            }

            return retList;
        }

        /// <summary>
        /// グループ短縮情報データ
        /// </summary>
        /// <param name="source">変換対象項目</param>
        /// <returns>変換結果項目</returns>        
        public static DataObjectV60Address.CGroupAbbr Convert(DataObjectV77Address.CGroupAbbr source)
        {
            DataObjectV60Address.CGroupAbbr retItem = new DataObjectV60Address.CGroupAbbr();
            // SetDefault(true) runs before any copying, so a V60 member that is not assigned below
            // keeps the value SetDefault gives it. The members assigned afterwards overwrite those
            // defaults.
            retItem.SetDefault(true);
            retItem.GroupAbbrNo = source.GroupAbbrNo;
            retItem.Name = source.Name;
            retItem.SendGroup = source.SendGroup;
            // A new V60 list is built and filled one string at a time, so the result never holds
            // the source's list object.
            retItem.AbbrNoList = new DataObjectV60Address.Parameter.CAbbrNoList();
            foreach (string srcabbrno in source.AbbrNoList)
            {
                retItem.AbbrNoList.Add(srcabbrno);
            }
            retItem.Model = source.Model;
            // 宛先利用機能制限
            retItem.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            retItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retItem.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // GetEditFlag maps Appended, Deleted, Modified and Registered by name. Any other value
            // becomes the V60 enum default.
            retItem.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return retItem;
        }
    }
}
