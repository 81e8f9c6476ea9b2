/*
 * Converts version 41 group short-dial entries into version 79 entries. The list overload maps
 * every source entry through the single-entry overload, keeping order with no filtering. The
 * single-entry overload starts from a defaulted object and assigns each field explicitly: number,
 * names, model and all three refer-licence values. It rebuilds the member number list string by
 * string and sets the edit flag last through Common.CCommon.GetEditFlag.
 */
using System;
using V4 = DRADEVIO.bt.psa.v4;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V41toV79.Address
{
    /// <summary>
    /// グループ短縮クラス
    /// </summary>
    public class CGroupAbbr
    {
        #region static メソッド

        #region Convert
        /// <summary>
        /// CGroupAbbr型への変換を行う
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換後のList</returns>
        public static V4.DataObjectV79.Device.Address.CGroupAbbrCollection Convert(
                        V4.DataObjectV41.Device.Address.CGroupAbbrCollection sourceList)
        {
            // One output entry per source entry, so an empty source gives an empty collection.
            V4.DataObjectV79.Device.Address.CGroupAbbrCollection rltList = new V4.DataObjectV79.Device.Address.CGroupAbbrCollection();

            foreach (V4.DataObjectV41.Device.Address.CGroupAbbr t in sourceList)
            {
                // Each converted entry is a new object, so nothing in the result is shared with
                // the source list.
                rltList.Add(Convert(t));
            }
            return rltList;
        }

        #endregion

        #region Convert
        /// <summary>
        /// CGroupAbbr型への変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換後のCGroupAbbr</returns>
        public static V4.DataObjectV79.Device.Address.CGroupAbbr Convert(V4.DataObjectV41.Device.Address.CGroupAbbr source)
        {
            //変更しないものは、元のオブジェクトを設定
            V4.DataObjectV79.Device.Address.CGroupAbbr dest = new V4.DataObjectV79.Device.Address.CGroupAbbr();
            // Runs before the assignments, so every field set below overrides the default.
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;                     //グループ短縮番号
            dest.Name = source.Name;                                   //グループ名称
            dest.SendGroup = source.SendGroup;                         //送信グループ名称
            // A new list keeps dest from sharing the source list, so later edits to either list do
            // not affect the other.
            dest.AbbrNoList = new V4.DataObjectV79.Device.Address.Parameter.CAbbrNoList();        //宛先短縮番号リスト
            //宛先短縮番号リストの設定を行う
            foreach (string t in source.AbbrNoList)
            {
                // Numbers are copied in source order, with duplicates kept.
                dest.AbbrNoList.Add(t);
            }
            dest.Model = source.Model;                                 //モデル名称
            // ReferLicence is the object dest already holds; unlike CAbbr.ConvertItem, all three
            // refer-licence values come from the source.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;      //参照グループ番号
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel; //参照可能レベル
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;       //参照権限

            //編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            // Returns a new group object.
            return dest;
        }

        #endregion

        #endregion

    }
}
