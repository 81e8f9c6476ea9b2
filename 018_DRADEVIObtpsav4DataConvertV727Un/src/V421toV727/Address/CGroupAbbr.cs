/*
 * Converts V421 group address-book entries into V727 ones for restore. The list overload builds a
 * new list with one converted entry per source entry, in order and without filtering. The
 * single-entry overload fills defaults and then explicitly copies the number, name, send group,
 * member numbers, model and inquiry settings. It maps EditFlag through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.Common;
using SourceAddress = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address;
using DestAddress = DRADEVIO.bt.psa.v4.DataObjectV727.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V421toV727.Address
{
    /// <summary>
    /// データ変換クラス(グループアドレス帳)。
    /// </summary>
    public class CGroupAbbr
    {
        #region バージョン情報（マイグレーション用）

        #region リストア用
        /// <summary>
        /// リストア用の変換メソッド
        /// </summary>
        /// <param name="sourceList">変換元データのリスト</param>
        /// <returns>変換先のリスト</returns>
        public static DestAddress.CGroupAbbrCollection Convert(SourceAddress.CGroupAbbrCollection sourceList)
        {
            // リストを作る
            DestAddress.CGroupAbbrCollection destList = new DestAddress.CGroupAbbrCollection();

            // リスト分の変換
            foreach (SourceAddress.CGroupAbbr source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        #endregion

        #region リストア用から呼ばれている関数
        /// <summary>
        /// リストア用の変換メソッド
        /// （変換元グループアドレス帳->変換先グループアドレス帳へ変換）
        /// </summary>
        /// <param name="source">変換元グループアドレス帳</param>
        /// <returns>変換先グループアドレス帳</returns>
        public static DestAddress.CGroupAbbr Convert(SourceAddress.CGroupAbbr source)
        {
            DestAddress.CGroupAbbr dest = new DestAddress.CGroupAbbr();

            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;

            dest.SendGroup = source.SendGroup;
            // A fresh list replaces whatever SetDefault put there. Each member number is appended
            // in source order, so duplicates are kept and an empty source list gives an empty one.
            dest.AbbrNoList = new DestAddress.Parameter.CAbbrNoList();

            foreach (string value in source.AbbrNoList) {
                dest.AbbrNoList.Add(value);
            }
            
            // model
            dest.Model = source.Model;

            // 問い合わせ許可
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            // ReferLicence is not recreated here, so it must be non-null after SetDefault. All
            // three of its values are carried over, unlike CAbbr.ConvertItem, which fixes the mode
            // and group.
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // Mapped rather than assigned, since the two versions use different enum types.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
        #endregion

        #endregion
    }
}
