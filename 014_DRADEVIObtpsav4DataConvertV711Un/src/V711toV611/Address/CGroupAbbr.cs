/*
 * Converts V7.11 group address entries into V6.11 ones, one at a time or as a whole collection
 * kept in source order with no filtering. Each entry starts from V6.11 defaults, then gets its
 * fields copied by hand. Its member number list is rebuilt item by item, and EditFlag is mapped
 * through CCommon.GetEditFlag.
 */
using Knb = DRADEVIO.bt.psa.v4.DataObjectV611.Device;
using Opb = DRADEVIO.bt.psa.v4.DataObjectV711.Device;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV611.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV611.Address
{
    /// <summary>
    /// CGroupAbbr 変換
    /// </summary>
    public class CGroupAbbr
    {
        #region Convert V7.11 → V6.11
        /// <summary>
        /// コレクション Convert
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static Knb.Address.CGroupAbbrCollection Convert(Opb.Address.CGroupAbbrCollection sourceList)
        {
            var destList = new Knb.Address.CGroupAbbrCollection();
            // コレクション生成
            foreach (Opb.Address.CGroupAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// オブジェクト Convert
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static Knb.Address.CGroupAbbr Convert(Opb.Address.CGroupAbbr source)
        {
            var dest = new Knb.Address.CGroupAbbr();
            // デフォルト値セット
            dest.SetDefault(true);

            // 手動でプロパティコピー
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new list is created instead of reusing the source's, so the V6.11 entry holds its
            // own list with the same strings in the same order.
            dest.AbbrNoList = new Knb.Address.Parameter.CAbbrNoList();
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }

            dest.Model = source.Model;

            // ReferLicence
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // Unlike CAbbr.ConvertItem, the group number and the licence mode are both carried
            // over from the source here. dest.ReferLicence is dereferenced without a check, so it
            // must already exist on the new entry.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 編集フラグ変換
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }
}
