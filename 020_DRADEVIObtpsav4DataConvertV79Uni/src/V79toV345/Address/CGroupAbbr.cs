/*
 * Converts a V79 group list into a V345 group list, one destination entry per source entry and in
 * the same order. Each entry starts from SetDefault(true). Its number, name, send group, member
 * number list, model and refer-licence values are then copied by hand, and the edit flag is mapped
 * last through Common.CCommon.GetEditFlag. Groups have no send-mode filter, so no entry is
 * dropped.
 */
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV345.Address
{
    /// <summary>
    ///  グループ情報クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        ///  グループ情報の変換
        /// </summary>
        /// <param name="sourceList">グループ情報クラス CGroupAbbrCollection</param>
        /// <returns>DataObjectV345.Device.Address.CGroupAbbrCollectionインスタンス</returns>
        public static DataObjectV345.Device.Address.CGroupAbbrCollection Convert(CGroupAbbrCollection sourceList)
        {
            DataObjectV345.Device.Address.CGroupAbbrCollection destList = new DataObjectV345.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV79.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }
        public static DataObjectV345.Device.Address.CGroupAbbr Convert(DataObjectV79.Device.Address.CGroupAbbr source)
        {

            // Every group gets a new object, so no destination entry is shared with or reused from
            // elsewhere.
            DataObjectV345.Device.Address.CGroupAbbr dest = new DataObjectV345.Device.Address.CGroupAbbr();

            // 初期化
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list replaces the default one and the numbers are copied into it one by one,
            // so later changes to the source list do not reach the destination.
            dest.AbbrNoList = new DataObjectV345.Device.Address.Parameter.CAbbrNoList();
            foreach (string abbrNoItem in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNoItem);
            }

            dest.Model = source.Model;

            // Unlike address entries, a group copies all three refer-licence values from the
            // source. It fills the ReferLicence object the destination already has, so that object
            // must exist after SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
