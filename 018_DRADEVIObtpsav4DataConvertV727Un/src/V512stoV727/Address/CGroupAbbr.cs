/*
 * Converts V512s group destinations into V727 group destinations, one entry at a time in list
 * order. Each target starts from SetDefault(true) and then receives the number, name, send group,
 * member numbers, model and refer licence from the source. The edit flag is mapped through
 * CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V512stoV727.Address
{
    /// <summary>
    /// グループ宛先の変換クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ宛先コレクションを変換して作成します。
        /// </summary>
        public static CGroupAbbrCollection Convert(DataObjectV512s.Device.Address.CGroupAbbrCollection sourceList) {
            // An empty source list yields an empty collection; no entry is filtered out.
            CGroupAbbrCollection ret = new CGroupAbbrCollection();
            foreach(DataObjectV512s.Device.Address.CGroupAbbr source in sourceList) {
                ret.Add(Convert(source));
            }
            return ret;
        }

        /// <summary>
        /// グループ宛先を変換します。
        /// </summary>
        public static DataObjectV727.Device.Address.CGroupAbbr Convert(DataObjectV512s.Device.Address.CGroupAbbr source) {
            DataObjectV727.Device.Address.CGroupAbbr ret = new DataObjectV727.Device.Address.CGroupAbbr();
            // SetDefault runs first, so only the members assigned below are overwritten.
            ret.SetDefault(true);
            ret.GroupAbbrNo = source.GroupAbbrNo;
            ret.Name = source.Name;
            ret.SendGroup = source.SendGroup;
            // A new list is built and each member number is added in turn, so the result never
            // holds the source's list instance.
            ret.AbbrNoList = new CAbbrNoList();
            foreach(string abbrNo in source.AbbrNoList) {
                ret.AbbrNoList.Add(abbrNo);
            }
            ret.Model = source.Model;

            // All three refer licence values come from the source here, whereas address entries
            // converted by ConvertItem get a fixed "Level" and group "0".
            ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 書換えフラグ
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return ret;
        }
    }
}
