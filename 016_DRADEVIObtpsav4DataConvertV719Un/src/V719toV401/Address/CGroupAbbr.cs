// Written from the V79toV401 copy of this class in DataConvertV79 (020), read as V7.19.
#region using 使用クラスリスト
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401.Common;

using DataObject79 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DataObject401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address;
#endregion using 使用クラスリスト

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401.Address
{
    /// <summary>
    /// アドレス帳 グループアドレスコンバータクラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// アドレス帳 グループアドレスオブジェクトコレクション生成処理
        /// </summary>
        /// <remarks>
        /// 自身のCシェル-ドライバ間データオブジェクト変数へ変換し返却する
        /// </remarks>
        /// <param name="sourceList">変換元</param>
        public static DataObject401.CGroupAbbrCollection Convert(DataObject79.CGroupAbbrCollection sourceList)
        {
            // Every source group is converted with no filter, so the result has one entry per
            // source entry, in source order.
            DataObject401.CGroupAbbrCollection destList = new DataObject401.CGroupAbbrCollection();

            foreach (DataObject79.CGroupAbbr source in sourceList)
            {
                DataObject401.CGroupAbbr dest = Convert(source);
                destList.Add(dest);
            }

            return destList;
        }

        /// <summary>
        /// アドレス帳 グループアドレスオブジェクト生成処理
        /// </summary>
        /// <remarks>
        /// 自身のCシェル-ドライバ間データオブジェクト変数へ変換し返却する
        /// </remarks>
        /// <param name="source">変換元</param>
        public static DataObject401.CGroupAbbr Convert(DataObject79.CGroupAbbr source)
        {
            DataObject401.CGroupAbbr dest = new DataObject401.CGroupAbbr();

            // Defaults are set before the explicit copies, so members not assigned below keep a
            // defined value; the assignments that follow override those defaults.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;

            dest.SendGroup = source.SendGroup;

            // A new list replaces the default one before entries are added, so the result holds
            // exactly the source numbers in source order, not defaults plus source.
            dest.AbbrNoList = new DataObject401.Parameter.CAbbrNoList();
            // リストの生成
            foreach (string list in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(list);
            }

            dest.Model = source.Model;

            //V4.0
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // Unlike CAbbr.ConvertItem, which fixes the licence mode and group number, this takes
            // all three licence values from the source.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // EditFlag goes through GetEditFlag because the source and destination flags are
            // different enum types.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
