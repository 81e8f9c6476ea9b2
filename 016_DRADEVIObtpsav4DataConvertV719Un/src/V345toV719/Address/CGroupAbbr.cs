/*
 * Converts V345 group address entries into new V719 group entries. The collection overload
 * converts each entry in order with no filtering. The single-entry overload resets defaults,
 * copies the group number, name, send group, model and reference licence, rebuilds the member
 * number list and derives the edit flag through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.Address
{
    public class CGroupAbbr 
    {
     
        /// <summary>
        /// グループアドレス帳のリスト設定。
        /// </summary>
        /// <param name="sourceList"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbrCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbrCollection();
            foreach (DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// グループアドレス情報設定。
        /// </summary>
        /// <param name="source"></param>
        /// <returns></returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr Convert(DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address.CGroupAbbr source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CGroupAbbr();
            //処理モードはAddとする
            dest.SetDefault(true);
            dest.GroupAbbrNo = source.GroupAbbrNo;  //グループ番号
            dest.Name = source.Name;                //登録名
            dest.SendGroup = source.SendGroup;      //送信グループ属性
            //AbbrNo情報設定
            dest.AbbrNoList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            foreach(string strAbbrNo in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(strAbbrNo);     
            }
            dest.Model = source.Model;                              // モデル型式
            // The licence values are copied into the ReferLicence object already on dest rather
            // than into a new one, so dest.ReferLicence must exist after construction and
            // SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;      // 参照グループ番号
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel; // 参照可能レベル
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;  //使用権設定
            //差分更新フラグ
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V345toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
