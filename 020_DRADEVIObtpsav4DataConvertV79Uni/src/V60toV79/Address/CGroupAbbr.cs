/*
 * Converts V60 group address entries to V79. The list overload creates one V79 entry per source
 * entry, in source order and with no filtering, by calling the single-entry overload. That
 * overload starts from SetDefault(true), copies each field explicitly, rebuilds the
 * abbreviation-number list and maps the edit flag last.
 */
using DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V60toV79.Address
{
    public class CGroupAbbr
    {
        #region Static

        /// <summary>
        /// 変換処理
        /// </summary>
        /// <param name="sourceList">V60の宛先情報リスト</param>
        /// <returns>V79の宛先情報リスト</returns>
        public static DataObjectV79.Device.Address.CGroupAbbrCollection Convert(
            DataObjectV60.Device.Address.CGroupAbbrCollection sourceList)
        {
            // An empty source gives an empty list; a null source throws when the foreach starts.
            DataObjectV79.Device.Address.CGroupAbbrCollection destList =
                new DataObjectV79.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV60.Device.Address.CGroupAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// 変換処理
        /// </summary>
        /// <param name="source">V60の宛先情報</param>
        /// <returns>V79の宛先情報</returns>
        public static DataObjectV79.Device.Address.CGroupAbbr Convert(
            DataObjectV60.Device.Address.CGroupAbbr source)
        {
            DataObjectV79.Device.Address.CGroupAbbr dest =
                new DataObjectV79.Device.Address.CGroupAbbr();

            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // 型が違うので新しく作る
            dest.AbbrNoList = new DataObjectV79.Device.Address.Parameter.CAbbrNoList();
            // Each abbreviation-number string is added to the new V79 list in source order,
            // duplicates included.
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }

            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three ReferLicence values come from the source,
            // written into the ReferLicence object dest already holds, which must be non-null.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // Set last, mapping the V60 edit flag onto the V79 enum.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

        #endregion

    }
}
