/*
 * Converts V421 address-book groups into V719 groups. The collection overload sends each group, in
 * source order, through the single-item overload. That overload starts from a defaulted object,
 * copies each field by hand and rebuilds the list of member entry numbers.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719.Address
{
    /// <summary>
    ///     CGroupAbbr
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        ///     アドレス帳グループを変換
        /// </summary>
        /// <returns>アドレス帳グループ</returns>
        /// <remarks>
        /// V04のアドレス帳グループ、アドレス帳グループリストにより、
        ///     アドレス帳グループ、アドレス帳グループリストを作成（※アドレス帳があれば、テンプレート）
        /// </remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection Convert(CGroupAbbrCollection sourceList)
        {
            // No filtering is applied: every source group yields one destination group, and an
            // empty source gives an empty collection.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr sourceData in sourceList)
            {
                destList.Add(Convert(sourceData));
            }
            return destList;
        }
        /// <summary>
        ///     アドレス帳グループを変換
        /// </summary>
        /// <returns>アドレス帳グループ</returns>
        /// <remarks>V4のアドレス帳グループ、アドレス帳グループリストにより、
        ///           アドレス帳グループ、アドレス帳グループリストを作成（※アドレス帳があれば、テンプレート）
        /// </remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr();
            // SetDefault runs before the copies, so it only supplies values for members not
            // assigned below.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new CAbbrNoList is built and filled entry by entry, so the destination does not
            // share the source's list object. Order and duplicates are kept as they are.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string abbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrNo);
            }

            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, which fixes UseReferLicence and ReferGroupNo, all three
            // ReferLicence values are copied from the source here. dest.ReferLicence is expected
            // to be non-null after construction and SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // The V421 edit flag is mapped to the V719 enum last, after all other fields.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V421toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

    }
}
