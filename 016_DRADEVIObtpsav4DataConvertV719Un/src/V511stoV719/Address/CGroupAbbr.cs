/*
 * Converts V511s group abbreviation entries into V719 objects, keeping every entry in source order
 * with no filtering. Each entry starts from SetDefault values. The named fields and licence values
 * are then copied, the member number list is rebuilt from the source, and EditFlag is mapped
 * through GetEditFlag.
 */
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V511stoV719.Address
{
    /// <summary>
    /// グループ短縮先データ変換クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// 短縮先データを変換する
        /// </summary>
        /// <param name="sourceList">コンバート元</param>
        /// <returns>短縮先データ</returns>
        public static DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DataObjectV511s.Device.Address.CGroupAbbrCollection sourceList)
        {
            DataObjectV719.Device.Address.CGroupAbbrCollection destList = new DataObjectV719.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV511s.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        /// 短縮先データをExternalに変換する
        /// </summary>
        /// <param name="source">コンバート元</param>
        /// <returns>短縮先データ</returns>
        public static DataObjectV719.Device.Address.CGroupAbbr Convert(DataObjectV511s.Device.Address.CGroupAbbr source)
        {
            var group_V511s = new DataObjectV719.Device.Address.CGroupAbbr();
            group_V511s.SetDefault(true);
            group_V511s.GroupAbbrNo = source.GroupAbbrNo;
            group_V511s.Name = source.Name;
            group_V511s.SendGroup = source.SendGroup;

            // The default list is replaced by a new one and filled in source order, so duplicate
            // numbers are kept and an empty source list gives an empty list.
            group_V511s.AbbrNoList = new CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                group_V511s.AbbrNoList.Add(abbrNo);
            }
            group_V511s.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three licence values, UseReferLicence and ReferGroupNo
            // included, come from the source. The ReferLicence object itself must already exist
            // after SetDefault.
            group_V511s.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            group_V511s.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            group_V511s.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            group_V511s.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return group_V511s;
        }
    }
}
