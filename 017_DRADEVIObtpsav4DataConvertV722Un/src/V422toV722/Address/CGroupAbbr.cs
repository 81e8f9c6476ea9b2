// Written from the V422toV711 copy of this class in DataConvertV711 (014), read as V7.22.
using System;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV722.Device.Address.Parameter;
using DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V422toV722.Common;
using V422 = DRADEVIO.bt.psa.v4.DataObjectV422;
using V722 = DRADEVIO.bt.psa.v4.DataObjectV722;

namespace DRADEVIO.bt.psa.v4.DataConvertV722.UnityToUnity.V422toV722.Address
{
    /// <summary>
    /// Builds V7.22 group abbreviation records from V4.22 ones. Each record is rebuilt as a new
    /// object and never updated in place.
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// 変数を変換します。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static CGroupAbbrCollection Convert(V422.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Source order is kept. An empty source gives an empty collection, and a null
            // sourceList throws when the foreach starts.
            CGroupAbbrCollection destList = new CGroupAbbrCollection();
            foreach (V422.Device.Address.CGroupAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }
            return destList;
        }

        /// <summary>
        /// グループ短縮番号の変換をします。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static V722.Device.Address.CGroupAbbr Convert(V422.Device.Address.CGroupAbbr source)
        {
            V722.Device.Address.CGroupAbbr dest = new V722.Device.Address.CGroupAbbr();
            // SetDefault runs before the copies. Every field assigned below overrides it, and any
            // field not copied here keeps the value it sets.
            dest.SetDefault(true);
            // グループ短縮番号
            dest.GroupAbbrNo = source.GroupAbbrNo;
            // 名称
            dest.Name = source.Name;
            // 送信グループ
            dest.SendGroup = source.SendGroup;

            // 短縮番号リスト
            dest.AbbrNoList = new CAbbrNoList();
            // The number list is a new collection filled entry by entry, so adding to or removing
            // from one list later does not change the other.
            foreach (string item in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(item);
            }

            // 登録モデル
            dest.Model = source.Model  ;

            // 該当登録可能レベルグループのNo.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // 該当登録可能レベルグループの登録可能レベル
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            // 該当登録可能レベルグループの利用レベル
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // 編集状態
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            // The three ReferLicence values above are written into the object dest already holds;
            // no new ReferLicence is created. EditFlag is set last, after all content is copied.
            return dest;
        }
    }
}
