/*
 * Converts V6.6s group address-book entries to V7.27. The collection overload converts every entry
 * in order with no filtering. The item overload starts from SetDefault(true), copies fields
 * explicitly and maps EditFlag last through CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66stoV727.Address
{
    using System;
    using DataObjectV66s    = DRADEVIO.bt.psa.v4.DataObjectV66s;
    using DataObjectV727    = DRADEVIO.bt.psa.v4.DataObjectV727;
    using DataConvertV727   = DRADEVIO.bt.psa.v4.DataConvertV727;

    /// <summary>変換クラス（アドレス帳(グループ)）</summary>
    public   class CGroupAbbr
    {
        /// <summary>変換処理（アドレス帳コレクションデータ）</summary>
        /// <param name="sourceList">変換前コレクションデータ</param>
        public static DataObjectV727.Device.Address.CGroupAbbrCollection Convert(DataObjectV66s.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV727.Device.Address.CGroupAbbrCollection retList = new DataObjectV727.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV66s.Device.Address.CGroupAbbr item in sourceList)
            {
                retList.Add(Convert(item));
            }
            return retList;
        }

        /// <summary>変換処理（アドレス帳アイテムデータ）</summary>
        /// <param name="source">変換前データ</param>
        public static DataObjectV727.Device.Address.CGroupAbbr Convert(DataObjectV66s.Device.Address.CGroupAbbr source)
        {
            DataObjectV727.Device.Address.CGroupAbbr dest = new DataObjectV727.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list replaces the default one and member numbers are copied one by one in
            // source order, so the result does not share the source list; duplicate numbers are
            // kept.
            dest.AbbrNoList = new DataObjectV727.Device.Address.Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }
            dest.Model = source.Model;
            // All three ReferLicence fields are copied into the existing dest.ReferLicence, unlike
            // the address-book item converter, which rebuilds it with fixed values;
            // dest.ReferLicence must be non-null at this point.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            /************************************
             * コンバート情報
             ************************************/
            dest.EditFlag = DataConvertV727.UnityToUnity.V66stoV727.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
