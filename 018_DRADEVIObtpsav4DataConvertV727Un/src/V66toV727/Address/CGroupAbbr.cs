// Written from the V66toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using DataConvert = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66toV727.Common.CCommon;

using DataObject66 = DRADEVIO.bt.psa.v4.DataObjectV66;
using DataObject = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66toV727.Address
{
    /// <summary>
    ///　短縮グループ登録情報を変換します
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// 短縮グループ登録リストを変換します
        /// </summary>
        /// <param name="sourceList">変換元短縮グループ登録リスト</param>
        /// <returns>変換後短縮グループ登録リスト</returns>
        public static DataObject.Device.Address.CGroupAbbrCollection Convert(DataObject66.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Converts every entry with no filtering, keeping source order and count; an empty
            // source gives an empty list.
            DataObject.Device.Address.CGroupAbbrCollection destList = new DataObject.Device.Address.CGroupAbbrCollection();
            foreach (DataObject66.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(CGroupAbbr.Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// 短縮グループ登録項目を変換します
        /// </summary>
        /// <param name="source">変換元短縮グループ登録リスト</param>
        /// <returns>変換後短縮グループ登録情報項目</returns>
        public static DataObject.Device.Address.CGroupAbbr Convert(DataObject66.Device.Address.CGroupAbbr source)
        {
            DataObject.Device.Address.CGroupAbbr A_NewData = new DataObject.Device.Address.CGroupAbbr();

            // Defaults are applied first, then the members assigned below overwrite them. Members
            // that are not assigned keep their defaults.
            A_NewData.SetDefault(true);
            A_NewData.GroupAbbrNo = source.GroupAbbrNo;
            A_NewData.Name = source.Name;
            A_NewData.SendGroup = source.SendGroup;
            // A new list is built and filled value by value, so the result never shares the
            // source's list, and adding to or removing from one does not affect the other.
            A_NewData.AbbrNoList = new DataObject.Device.Address.Parameter.CAbbrNoList();
            foreach (string val in source.AbbrNoList)
            {
                A_NewData.AbbrNoList.Add(val);
            }
            A_NewData.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three referral licence values come from the source.
            // The ReferLicence object itself is not created here; the code writes into the one
            // already present on the defaulted entry.
            A_NewData.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            A_NewData.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            A_NewData.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            //エディットフラグ設定
            A_NewData.EditFlag = DataConvert.GetEditFlag(source.EditFlag);

            return A_NewData;
        }
    }
}
