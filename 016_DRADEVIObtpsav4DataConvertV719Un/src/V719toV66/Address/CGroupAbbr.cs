// Written from the V79toV66 copy of this class in DataConvertV79 (020), read as V7.19.
using DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter;
using V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66.Address
{
    /// <summary>
    /// グループ短縮クラス
    /// (V719⇒Unity共通)
    /// </summary>
    public class CGroupAbbr
    {
        #region "Convertメソッド"
        /// <summary>
        /// グループ短縮リストの変換
        /// </summary>
        /// <param name="sourceList">変換前グループ短縮リスト</param>
        /// <returns>変換後グループ短縮リスト</returns>
        public static V66.Address.CGroupAbbrCollection Convert(V719.Address.CGroupAbbrCollection sourceList)
        {
            // 戻り値宣言
            V66.Address.CGroupAbbrCollection retVal = new V66.Address.CGroupAbbrCollection();

            // Items are converted in enumeration order, so the result keeps the source order; an
            // empty source gives an empty collection.
            foreach (V719.Address.CGroupAbbr cGroupAbbr in sourceList)
            {
                // Each element goes through the single-item overload below, which builds a new V66
                // object for every entry.
                retVal.Add(Convert(cGroupAbbr));
            }
            return retVal;
        }
        #endregion

        #region "Convertメソッド"
        /// <summary>
        /// グループ短縮の変換
        /// </summary>
        /// <param name="source">変換前グループ短縮</param>
        /// <returns>変換後グループ短縮</returns>
        public static V66.Address.CGroupAbbr Convert(V719.Address.CGroupAbbr source)
        {
            // 戻り値宣言
            V66.Address.CGroupAbbr retVal = new V66.Address.CGroupAbbr();
            // Defaults are set first, so any V66 member not written below keeps whatever
            // SetDefault(true) put there.
            retVal.SetDefault(true);

            #region メンバの転送
            // Group number, name, send group and model are copied as they are.
            retVal.GroupAbbrNo = source.GroupAbbrNo;

            retVal.Name = source.Name;

            retVal.SendGroup = source.SendGroup;

            // A fresh list is made and filled string by string, so the result does not share the
            // source's list, and the order is kept.
            retVal.AbbrNoList = new CAbbrNoList();
            foreach(string abbrNo in source.AbbrNoList)
            {
                retVal.AbbrNoList.Add(abbrNo);
            }
            retVal.Model = source.Model;

            // ReferLicence is not replaced; its three members are written into the object the new
            // V66 instance already holds.
            retVal.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            retVal.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retVal.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            #endregion メンバの転送

            // 編集フラグ
            retVal.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return retVal;
        }
        #endregion
    }
}
