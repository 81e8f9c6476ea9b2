// Written from the V79toV422 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV422.Address
{
    /// <summary>
    /// グループ短縮先をv4.2.2用のオブジェクトに変換する
    /// </summary>
    public class CGroupAbbr
    {
        #region public
        #region 指定のリストを複数件をV4.2.2オブジェクトに変換

        /// <summary>
        /// リストを変換
        /// </summary>
        /// <param name="sourceList">変換対象</param>
        /// <returns>返却オブジェクト</returns>
        public static DataObjectV422.Device.Address.CGroupAbbrCollection Convert(DataObjectV719.Device.Address.CGroupAbbrCollection sourceList)
        {
            // Builds a new collection with one converted entry per source item, in source order;
            // an empty source gives an empty collection.
            DataObjectV422.Device.Address.CGroupAbbrCollection retList = new DataObjectV422.Device.Address.CGroupAbbrCollection();
            foreach (DataObjectV719.Device.Address.CGroupAbbr work in sourceList)
            {
                retList.Add(Convert(work));
            }
            return retList;
        }
        #endregion
        #region 指定のオブジェクトをV4.2.2オブジェクトに変換

        /// <summary>
        /// オブジェクト変換
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <returns>返却オブジェクト</returns>
        public static DataObjectV422.Device.Address.CGroupAbbr Convert(DataObjectV719.Device.Address.CGroupAbbr source)
        {
            DataObjectV422.Device.Address.CGroupAbbr retAbbr = new DataObjectV422.Device.Address.CGroupAbbr();
            // SetDefault(true) runs before any copy, so every member not assigned below keeps the
            // V4.2.2 default it sets, and the assignments that follow overwrite the defaults for
            // the members they name.
            retAbbr.SetDefault(true);
            // 管理情報
            retAbbr.GroupAbbrNo = source.GroupAbbrNo;
            retAbbr.Name = source.Name;
            // 送信先設定
            retAbbr.SendGroup = source.SendGroup;
            // アドレス帳キーリスト
            retAbbr.AbbrNoList = new DataObjectV422.Device.Address.Parameter.CAbbrNoList();
            // A new key list is filled entry by entry in source order, so the result does not
            // share the V7.19 list object.
            foreach (string abbrNo in source.AbbrNoList)
            {
                retAbbr.AbbrNoList.Add(abbrNo);
            }
            // 機種
            retAbbr.Model = source.Model;
            // グループアドレス帳（ユーザ利用権限設定）
            retAbbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // The user-licence values are written into the destination's existing ReferLicence
            // object one member at a time instead of replacing that object.
            retAbbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            retAbbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            // 編集情報
            retAbbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // EditFlag above goes through GetEditFlag, so a V7.19 flag outside its four mapped
            // cases becomes the V4.2.2 enum's default value.
            return retAbbr;
        }
        #endregion
        #endregion
    }
}
