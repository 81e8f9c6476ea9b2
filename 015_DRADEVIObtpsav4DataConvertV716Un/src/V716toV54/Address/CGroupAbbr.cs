/*
 * Converts V716 group address entries to V54. The list overload converts every entry in order with
 * no filtering. The item overload starts from a defaulted V54 object, copies the group fields, the
 * member number list and the reference licence, and maps the edit flag.
 */
using System;

using Inherit = DRADEVIO.bt.psa.v4.DataObjectV54;
using Source = DRADEVIO.bt.psa.v4.DataObjectV716;
using DRADEVIO.bt.psa.v4.DataObjectV54;
using DRADEVIO.bt.psa.v4.DataObjectV716;

namespace DRADEVIO.bt.psa.v4.DataConvertV716.UnityToUnity.V716toV54.Address
{
    /// <summary>
    /// グループ短縮データを変換するクラス。
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ短縮一時データ一覧の変換
        /// </summary>
        /// <param name="sourceList">変換元グループ短縮一時リスト</param>
        /// <returns>作成されたグループ短縮一時リスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Precondition: sourceList is non-null; an empty source gives an empty list.
            DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CGroupAbbr _sourceGroupAbbr in sourceList)
            {
                destList.Add(Convert(_sourceGroupAbbr));
            }
            return destList;

        }

        /// <summary>
        /// グループ短縮一時データ変換関数
        /// </summary>
        /// <param name="source">変換元グループ短縮一時データ</param>
        /// <returns>変換されたグループ短縮一時データ</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV716.Device.Address.CGroupAbbr source)
        {
            Inherit.Device.Address.CGroupAbbr dest = new Inherit.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is built and filled item by item, so the V54 entry does not share the
            // source's member list. source.AbbrNoList must be non-null.
            dest.AbbrNoList = new Inherit.Device.Address.Parameter.CAbbrNoList();
            foreach (string AbbrNoListItem in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(AbbrNoListItem);
            }
            dest.Model = source.Model;
            // All three reference licence fields come from the source, unlike the single-address
            // ConvertItem, which fixes two of them. dest.ReferLicence is filled in place, so it
            // must exist after construction and SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
