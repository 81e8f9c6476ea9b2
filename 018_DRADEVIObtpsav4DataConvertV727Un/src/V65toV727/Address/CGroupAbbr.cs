// Written from the V65toV79 copy of this class in DataConvertV79 (020), read as V7.27.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V65toV727.Address
{
    using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
    using DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address.Parameter;
    using V727Address = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;
    using V65Address = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address;

    /// <summary>
    /// Converts V65 address groups to V727 field by field. It does no filtering, so group members
    /// that refer to entries dropped from the abbreviated address book are still listed.
    /// </summary>
    public class CGroupAbbr
    {
        #region 公開メソッド

        /// <summary>
        /// 入力されたクラスを変換して返却
        /// </summary>
        /// <param name="sourceList">アドレス帳(略式)</param>
        /// <returns>V727アドレス帳(略式)</returns>
        public static CGroupAbbrCollection Convert(V65Address.CGroupAbbrCollection sourceList)
        {
            // An empty source gives an empty collection. A null source throws.
            CGroupAbbrCollection destList = new CGroupAbbrCollection();

            // リストに格納
            foreach (V65Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }
        
        /// <summary>
        /// 入力されたクラスを変換して返却
        /// </summary>
        /// <param name="source">アドレス帳(略式)</param>
        /// <returns>V727アドレス帳(略式)</returns>
        public static V727Address.CGroupAbbr Convert(V65Address.CGroupAbbr source)
        {
            V727Address.CGroupAbbr dest = new V727Address.CGroupAbbr();

            // デフォルト化
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;
            // Builds a new member list and copies the number strings one by one, so the V727 group
            // does not share the V65 list object.
            dest.AbbrNoList = new CAbbrNoList();
            foreach (string temp in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(temp);
            }
            dest.Model = source.Model;

            // リファレンスライセンス
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // プラグインデータ
            dest.EditFlag = V65toV727.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }

        #endregion
    }
}
