/*
 * Converts simple address book group entries from the V345 model to the V79 model. The collection
 * overload converts every source group in order through the item overload. The item overload
 * resets a new V79 group to defaults and copies the number, name, send group, model, member
 * numbers and reference permission one by one. It finishes with the edit flag mapped through
 * CCommon.GetEditFlag.
 */
using V345 = DRADEVIO.bt.psa.v4.DataObjectV345;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V345toV79.Address
{
    /// <summary>
    /// デバイス簡易アドレス帳グループクラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// コレクション情報を変更する
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換したリスト</returns>
        public static CGroupAbbrCollection Convert(V345.Device.Address.CGroupAbbrCollection sourceList)
        {
            CGroupAbbrCollection destList = new CGroupAbbrCollection();

            // V345 -> V79 変換
            foreach (V345.Device.Address.CGroupAbbr source in sourceList)
            {
                // 変換
                destList.Add(CGroupAbbr.Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// アイテム情報を変更する
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <returns>変換したアイテム</returns>
        public static V79.Device.Address.CGroupAbbr Convert(V345.Device.Address.CGroupAbbr source)
        {
            // 変換結果
            V79.Device.Address.CGroupAbbr dest = new V79.Device.Address.CGroupAbbr();
            // 初期化する
            dest.SetDefault(true);
            // 変換
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;


            // The member list is replaced with a new list and filled with each source number
            // string in order, so the V79 group does not share the V345 list object.
            dest.AbbrNoList = new CAbbrNoList();
            foreach(string item in source.AbbrNoList){
                dest.AbbrNoList.Add(item);
            }
            dest.Model = source.Model;
            // Unlike CAbbr.ConvertItem, all three reference permission values come from the
            // source. dest.ReferLicence is not recreated here, so it must already exist on dest
            // after SetDefault.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 編集フラグの更新
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V345toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
