/*
 * Converts V711 group address entries to V50. The list method maps each entry in order through the
 * single-entry Convert. That method starts from SetDefault values and copies the group number,
 * name, send group, member AbbrNo list, model, reference licence and edit flag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV50.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.Parameter;

    ///GroupAbbrクラスデータベース登録用
    public class CGroupAbbr
    {
        #region == Convert ==
        /// V50のアドレス帳グループ短縮情報Listに変換する
        /// V711のアドレス帳グループ短縮情報List
        /// 変換後のV50のアドレス帳グループ短縮情報List
        public static CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Nothing is filtered here, unlike the CAbbr CreateCollection path; an empty source
            // gives an empty list and a null one throws at the foreach.
            CGroupAbbrCollection retList = new CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr source in sourceList)
            {
                retList.Add(Convert(source));
            }
            return retList;
        }
        #endregion

        #region == Convert ==
        /// V50のアドレス帳グループ短縮情報インスタンスに変換する
        /// ソースインスタンス
        /// 変換後のV50のアドレス帳グループ短縮情報インスタンス
        public static DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CGroupAbbr source)
        {
            // グループアドレス帳実体の作成
            DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr retGroupAbbr = new DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CGroupAbbr();

            // 現在のデフォルト値で初期化
            retGroupAbbr.SetDefault(true);

            // GroupAbbrNoの変換
            retGroupAbbr.GroupAbbrNo = source.GroupAbbrNo;

            // Nameの変換
            retGroupAbbr.Name = source.Name;

            // SendGroupの変換
            retGroupAbbr.SendGroup = source.SendGroup;

            // AbbrNoListの変換
            retGroupAbbr.AbbrNoList = new CAbbrNoList();
            // The member list is rebuilt as a new CAbbrNoList holding the same strings in the same
            // order; a null source AbbrNoList throws here.
            foreach (string abbrNo in source.AbbrNoList)
            {
                retGroupAbbr.AbbrNoList.Add(abbrNo);
            }

            // Modelの変換
            retGroupAbbr.Model = source.Model;

            // ReferLicenceの変換
            retGroupAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // With ReferGroupNo above, all three reference licence values come from the source,
            // unlike CAbbr.ConvertItem, which fixes two of them to template defaults. The
            // ReferLicence left by SetDefault must therefore be non-null.
            retGroupAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retGroupAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // EditFlagの変換
            retGroupAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return retGroupAbbr;
        }
        #endregion

    }
}
