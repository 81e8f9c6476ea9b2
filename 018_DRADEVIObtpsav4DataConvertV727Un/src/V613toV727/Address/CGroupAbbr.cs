/*
 * Converts V613 group address entries to V727 ones by explicit field copy. The list overload
 * builds a new collection with one converted entry per source entry, in source order. The item
 * overload starts from SetDefault(true), copies each field, then remaps the edit flag.
 */
using System;
using V613 = DRADEVIO.bt.psa.v4.DataObjectV613.Device;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727.Device;
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V613toV727.Address
{
    public class CGroupAbbr
    {
        #region アドレス帳転記機能用

        /// <summary>V613  =>  V727への型強制変換リストの生成(アドレス帳のみ、アーカイブ中真を除く)</summary>
        /// <param name="sourceList">元のリスト</param>
        /// <returns>生成したリスト</returns>
        public static CGroupAbbrCollection Convert(V613.Address.CGroupAbbrCollection sourceList)
        {
            CGroupAbbrCollection destList = new CGroupAbbrCollection();

            foreach (V613.Address.CGroupAbbr dataSource in sourceList)
            {
                destList.Add(Convert(dataSource));
            }

            return destList;
        }

        /// <summary>V613  =>  V727への型強制変換リストの生成(アドレス帳のみ、アーカイブ中真を除く)</summary>
        /// <param name="sourceList">元のリスト</param>
        /// <returns>生成したリスト</returns>
        public static V727.Address.CGroupAbbr Convert(V613.Address.CGroupAbbr source)
        {
            V727.Address.CGroupAbbr dest = new V727.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is built and filled string by string, so the V727 entry does not share
            // the source's list; source.AbbrNoList must not be null.
            dest.AbbrNoList = new V727.Address.Parameter.CAbbrNoList();
            foreach (string clsAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(clsAbbrNo);
            }
            dest.Model = source.Model;
            // All three reference-licence values are copied from the source here, unlike
            // CAbbr.ConvertItem, which fixes two of them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion
    }
}
