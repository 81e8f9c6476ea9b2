/*
 * Converts V719 group short-code entries into V50 entries one for one, with no filtering. Each
 * target starts from SetDefault(true). The named fields, the member number list and all three
 * reference-licence values are then copied from the source. The edit flag is mapped at the end.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.Common;
using CGroupAbbrV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr;
using CGroupAbbrCollectionV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbrCollection;
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV50.Address
{
    /// <summary>
    /// グループ短縮を変換するクラスです。
    /// </summary>
    public class CGroupAbbr
    {
        #region グループ短縮コレクションを変換します
        /// <summary>
        /// グループ短縮コレクションを変換します
        /// </summary>
        /// <param name="sourceList">送信元</param>
        /// <returns>送信先</returns>
        public static CGroupAbbrCollectionV50 Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            CGroupAbbrCollectionV50 tgtList = new CGroupAbbrCollectionV50();
            // Every source entry produces exactly one target, in the same order. A null sourceList
            // throws in the foreach.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source in sourceList)
            {
                tgtList.Add(Convert(source));
            }
            return tgtList;
        }
        #endregion

        #region グループ短縮情報を変換します。
        /// <summary>
        /// グループ短縮情報を変換します。
        /// </summary>
        /// <param name="source">送信元</param>
        /// <returns>送信先</returns>
        public static CGroupAbbrV50 Convert(DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source)
        {
            CGroupAbbrV50 tgt = new CGroupAbbrV50();
            // Defaults cover every property that the assignments below do not set.
            tgt.SetDefault(true);

            tgt.GroupAbbrNo = source.GroupAbbrNo;
            tgt.Name = source.Name;
            tgt.SendGroup = source.SendGroup;
            // A new list is built and filled string by string, so the target does not share the
            // source's list object.
            tgt.AbbrNoList = new DataObjectV50.Device.Address.Parameter.CAbbrNoList();
            foreach (string target in source.AbbrNoList)
            {
                tgt.AbbrNoList.Add(target);
            }
            tgt.Model = source.Model;
            // Unlike short-code entries, the group's licence values are all copied from the source
            // rather than fixed.
            tgt.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            tgt.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            tgt.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // The edit flag goes through the shared mapping because the V719 and V50 enum types
            // differ.
            tgt.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return tgt;
        }
        #endregion
    }
}
