/*
 * Converts group abbreviation entries from the V719 model to the V322 model. The collection
 * Convert builds a new list with one converted entry per source entry, in source order, without
 * filtering. The single-entry Convert starts from a new V322 object set to defaults and copies
 * each field by hand, finishing with the EditFlag mapping.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV322.Address
{
    /// <summary>
    /// 機器情報（グループ短縮先）クラス
    /// </summary>
    public class CGroupAbbr
    {
        // 2013/07/12 DRANENEX ADD START Fax対応
        /// <summary>
        /// 変換(V7.19→V3.22)(コレクション)
        /// </summary>
        /// <param name="sourceList">V7.19 グループ短縮先CCGroupAbbrCollectionクラス</param>
        /// <returns>V3.22 グループ短縮先CCGroupAbbrCollectionクラス</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbrCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            // An empty source gives an empty list, and a null source makes the foreach throw.
            DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbrCollection
                    ret_clist = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbrCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr item in sourceList)
            {
                ret_clist.Add(Convert(item));
            }
            return ret_clist;
        }

        /// <summary>
        /// 変換(v7.19→v3.22)(単体)
        /// </summary>
        /// <param name="source">V7.19 変換対象となる機器情報（グループ短縮先）のクラスを取得する。</param>
        /// <returns>V3.22 変換後の機器情報（グループ短縮先）のクラスを返す。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbr Convert(
                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr source)
        {
            // SetDefault(true) runs first, so every value assigned afterwards overrides its
            // default.
            DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbr ret_Source = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbr();

            // 初期値設定
            ret_Source.SetDefault(true);

            // グループ短縮番号
            ret_Source.GroupAbbrNo = source.GroupAbbrNo;
            // 名前
            ret_Source.Name = source.Name;
            // 送信先グループ
            ret_Source.SendGroup = source.SendGroup;
            // 短縮宛先番号リスト
            ret_Source.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.Parameter.CAbbrNoList();
            // AbbrNoList is replaced by a new list and filled one number at a time, so the result
            // does not share the source list object. A null source AbbrNoList throws here.
            foreach (String abbrNo in source.AbbrNoList)
            {
                ret_Source.AbbrNoList.Add(abbrNo);
            }
            // ネットワークFAX機種
            ret_Source.Model = source.Model;
            // 参照追加情報
            ret_Source.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // ReferLicence is not created here, so it must already exist on the new object. All
            // three licence values come from the source, unlike CAbbr.ConvertItem, which forces
            // "Level" and "0".
            ret_Source.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            ret_Source.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // EditFlag is mapped through CCommon.GetEditFlag and assigned last.
            ret_Source.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return ret_Source;
        }
        // 2013/07/12 DRANENEX ADD END
    }
}
