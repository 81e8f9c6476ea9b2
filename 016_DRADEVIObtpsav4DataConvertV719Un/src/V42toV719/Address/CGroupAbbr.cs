/*
 * Converts V42 CGroupAbbr entries into new V719 objects, one per source entry, in source order and
 * with none filtered out; the collection Convert applies the single-item Convert to each element.
 * Each item starts from SetDefault(true), then has its members copied explicitly, and gets its
 * edit flag mapped through CCommon.GetEditFlag.
 */
using System;
using V42Device = DRADEVIO.bt.psa.v4.DataObjectV42.Device;
using V719Device = DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V42toV719.Address
{
    /// ------------------------------------------------------------------------
    /// <summary>
    /// 『コラボゲート用』グループ短縮の転送待ちリストの変換クラスです。
    /// </summary>
    /// <remarks>
    /// 変換日時：12/06/11
    /// </remarks>
    /// ------------------------------------------------------------------------
    public class CGroupAbbr
    {
        #region << Public スタティック メソッド >>

        /// --------------------------------------------------------------------
        /// <summary>
        /// クラス全体のコレクションを転送用クラスに変換します。
        /// </summary>
        /// <param name="sourceList">コレクション</param>
        /// <returns>変換したデータを含んだコレクション。</returns>
        /// <remarks>
        /// 変換日時：12/06/11
        /// </remarks>
        /// --------------------------------------------------------------------
        public static V719Device.Address.CGroupAbbrCollection Convert(V42Device.Address.CGroupAbbrCollection sourceList)
        {
            //自身のコレクションを生成
            V719Device.Address.CGroupAbbrCollection destList = new V719Device.Address.CGroupAbbrCollection();

            //元コレクションの全ての要素を、先頭から順に走査
            foreach (V42Device.Address.CGroupAbbr source in sourceList)
            {
                //自身のコレクションに自身の要素を追加
                destList.Add(Convert(source));
            }
            //自身のコレクションを戻します。
            return destList;
        }

        /// --------------------------------------------------------------------
        /// <summary>
        /// インスタンスを指定して、転送用クラスに変換します。
        /// </summary>
        /// <param name="source">データ</param>
        /// <returns>変換したオブジェクト</returns>
        /// <remarks>
        /// 変換日時：12/06/11
        /// </remarks>
        /// --------------------------------------------------------------------
        public static V719Device.Address.CGroupAbbr Convert(V42Device.Address.CGroupAbbr source)
        {
            // Defaults are set first, so any V719 member not assigned below keeps the value
            // SetDefault gave it.
            V719Device.Address.CGroupAbbr destData = new V719Device.Address.CGroupAbbr();
            // クラスメンバ変数を初期化
            destData.SetDefault(true);
            destData.GroupAbbrNo = source.GroupAbbrNo;
            destData.Name = source.Name;
            destData.SendGroup = source.SendGroup;
            // A new list is built and filled string by string in source order, so the destination
            // does not share its list object with the source.
            destData.AbbrNoList = new V719Device.Address.Parameter.CAbbrNoList();
            foreach (string _secno in source.AbbrNoList)
            {
                destData.AbbrNoList.Add(_secno);
            }
            destData.Model = source.Model;
            // Unlike CAbbr.ConvertItem, this takes all three ReferLicence members from the source.
            // They are written into the ReferLicence the new object already holds, which must
            // therefore not be null after SetDefault.
            destData.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            destData.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            destData.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;
            destData.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return destData;
        }
        #endregion
    }

}
