/*
 * Converts V719 group address-book entries into V55 ones. The list overload converts every entry
 * in order through the single-entry overload. That overload starts from a defaulted V55 entry,
 * copies the number, name, send group, member address list and model, and copies the three
 * reference-limit values from the source. Unlike the address-book converter, it keeps the source's
 * reference method and group number. It then maps the edit flag.
 */
using System;
using V719Entity = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using V55Entity = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV55.Address
{
    /// <summary>
    /// グループアドレス帳変換用クラスです
    /// </summary>
    public class CGroupAbbr
    {
        #region Public Methods

        #region V55から開始した際に呼ばれるメソッド
        /// <summary>
        /// V719からV55に変換します
        /// </summary>
        /// <param name="sourceList">ソース</param>
        /// <returns>変換済みのリスト</returns>
        public static V55Entity.CGroupAbbrCollection Convert(V719Entity.CGroupAbbrCollection sourceList)
        {
            V55Entity.CGroupAbbrCollection dest = new V55Entity.CGroupAbbrCollection();
            foreach (V719Entity.CGroupAbbr tmp in sourceList)
            {
                dest.Add(Convert(tmp));
            }
            return dest;
        }
        /// <summary>
        /// 要素の変換を行います
        /// </summary>
        /// <param name="source">元要素</param>
        /// <returns>変換済みの要素</returns>
        public static V55Entity.CGroupAbbr Convert(V719Entity.CGroupAbbr source)
        {

            V55Entity.CGroupAbbr dest = new V55Entity.CGroupAbbr();
            // SetDefault(true) runs first, so the explicit assignments below replace the default
            // values.
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new member list replaces the default one, and the source numbers are appended in
            // order, with duplicates kept.
            dest.AbbrNoList = new V55Entity.Parameter.CAbbrNoList();
            foreach (string tmp in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(tmp);
            }
            dest.Model = source.Model;

            // The existing ReferLicence object from SetDefault is filled in place with all three
            // values from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The edit flag is mapped from the V719 flag and set last.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion

        #endregion Public Methods
    }
}
