/*
 * Converts group-destination entries from the V55 model to V727, producing one new object per
 * source entry in the same order. Each entry is defaulted with SetDefault(true) and then filled
 * field by field, and its member number list is rebuilt rather than taken over.
 */
using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Common;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V55toV727.Common;
using V727 = DRADEVIO.bt.psa.v4.DataObjectV727;
using V55 = DRADEVIO.bt.psa.v4.DataObjectV55;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V55toV727.Address
{

    /// <summary>
    /// グループ宛先【V55:V727】
    /// </summary>
    public class CGroupAbbr
    {

        //  PSAv4Common 開始
        #region メソッドのオーバーロード(データほぼコピー / 単独 / PSA v4向けST)

        #region Convert(sourceList) - コレクション変換
        /// <summary>
        /// コレクション変換
        /// </summary>
        /// <param name="sourceList">sourceList変換元リスト</param>
        /// <returns>destList変換後リスト</returns>
        public static V727.Device.Address.CGroupAbbrCollection Convert(V55.Device.Address.CGroupAbbrCollection sourceList)
        {
            V727.Device.Address.CGroupAbbrCollection destList = new V727.Device.Address.CGroupAbbrCollection();
            // A null sourceList throws when the foreach starts; an empty one gives an empty
            // collection.
            foreach (V55.Device.Address.CGroupAbbr sourceitem in sourceList)
            {
                destList.Add(Convert(sourceitem));
            }
            return destList;
        }
        #endregion

        #region Convert(source) - 変換
        /// <summary>
        /// 変換
        /// </summary>
        /// <param name="source">変換元データ</param>
        /// <returns>変換データ</returns>
        public static V727.Device.Address.CGroupAbbr Convert(V55.Device.Address.CGroupAbbr source)
        {
            V727.Device.Address.CGroupAbbr dest = new V727.Device.Address.CGroupAbbr();
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // A new list is built and each number string is appended in source order, so the V727
            // entry does not share the V55 list object.
            dest.AbbrNoList = new V727.Device.Address.Parameter.CAbbrNoList();
            foreach (string _indexStr in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(_indexStr);
            }
            dest.Model = source.Model;
            // dest.ReferLicence is used as the new object provides it; all three licence values
            // come from the source, unlike the single-destination ConvertItem, which fixes two of
            // them.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag); // (ルート階層用; 関数:GetEditFlag())EEditFlagは定義が違うので合わせている。
            return dest;
        }
        #endregion

        #endregion

    }
}
