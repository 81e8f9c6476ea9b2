/*
 * Converts V719 group address-book entries into V31 entries, creating one new entry per source
 * entry in source order with no filtering. Each entry starts from SetDefault(true). Its number,
 * name, send group, member number list, model and all three ReferLicence values are then
 * overwritten from the source. The edit flag is mapped last through CCommon.GetEditFlag.
 */
using System;

using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.Common;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address;
using DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter;
using v3Address = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV31.Address
{
    /// <summary>
    /// アドレス帳登録情報(グループ)の変換を行います。
    /// </summary>
    public class CGroupAbbr
    {
        //----------------------
        // public static methods
        //----------------------

        #region Convert
        /// <summary>
        /// アドレス(グループ)リストコレクションを変換します。
        /// </summary>
        /// <param name="sourceList">移行元となるアドレス(グループ)リストコレクション</param>
        /// <returns>v3.2.0アドレス(グループ)リストコレクション</returns>
        public static v3Address.CGroupAbbrCollection Convert(v4.DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            // v3.2.0形式に変換
            // 返り値用変数
            v3Address.CGroupAbbrCollection retList = new v3Address.CGroupAbbrCollection();

            // Command to Copy (v4 -> v3)
            foreach (v4.DataObjectV719.Device.Address.CGroupAbbr item in sourceList)
            {
                retList.Add(Convert(item));
            }
            return retList;
        }

        /// <summary>
        /// アドレス(グループ)を変換します。
        /// </summary>
        /// <param name="source">移行元となるアドレス(グループ)</param>
        /// <returns>v3.2.0アドレス(グループ)</returns>
        public static v3Address.CGroupAbbr Convert(v4.DataObjectV719.Device.Address.CGroupAbbr source)
        {
            // デフォルト設定されたv3のデータを作成し
            v3Address.CGroupAbbr retData = new v3Address.CGroupAbbr();
            retData.SetDefault(true);

            // 作成したv3構造体に該当する値で上書きさせる

            retData.GroupAbbrNo = source.GroupAbbrNo;
            retData.Name = source.Name;
            retData.SendGroup = source.SendGroup;

            // The defaulted member list is discarded for a new CAbbrNoList, filled in source order
            // with duplicates kept; an empty source list leaves it empty.
            retData.AbbrNoList = new CAbbrNoList();     // 宛先
            foreach (string strAbbrNo in source.AbbrNoList)
            {
                retData.AbbrNoList.Add(strAbbrNo);
            }

            retData.Model = source.Model;

            // All three ReferLicence values come from the source here, whereas CAbbr.ConvertItem
            // fixes the usage mode and group number. The ReferLicence written to is the object
            // retData already holds, so it must be non-null.
            retData.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            retData.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retData.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 編集フラグ
            retData.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return retData;
        }
        #endregion
    }
}
