/*
 * Converts address-book abbreviated group entries from the V345 model to the V716 model. The list
 * overload converts every entry in order with no filtering. The item overload applies defaults,
 * then copies the fields explicitly, building a new abbreviation number list, and finally maps
 * EditFlag through Common.CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V345toV716.Address
{
    /// <summary>
    /// アドレス帳短縮グループ名称情報 変換
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// アドレス帳短縮グループ名称情報 変換（リスト移行、項目移行共用）
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CGroupAbbrCollection
            Convert(DataObjectV345.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV716.Device.Address.CGroupAbbrCollection destList
                = new DataObjectV716.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV345.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }
        /// <summary>
        /// アドレス帳短縮グループ名称情報 変換（リスト移行、項目移行共用）
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DataObjectV716.Device.Address.CGroupAbbr
            Convert(DataObjectV345.Device.Address.CGroupAbbr source)
        {
            DataObjectV716.Device.Address.CGroupAbbr dest = new DataObjectV716.Device.Address.CGroupAbbr();
            // Defaults are applied before the copies, so the ReferLicence object dereferenced
            // below must already exist after this call or after construction.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new number list is built and filled string by string, so the V716 group does not
            // share the source's list object, and an empty source list gives an empty list.
            dest.AbbrNoList = new DataObjectV716.Device.Address.Parameter.CAbbrNoList();
            foreach (string strAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strAbbrNo);
            }
            dest.Model = source.Model;
            // All three ReferLicence values are copied from the source as they are, with no fixed
            // values.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
