/*
 * Converts V70 group abbreviated addresses into V719 ones. The collection method converts every
 * entry in source order. The item method starts from V719 defaults, explicitly copies the number,
 * name, send group, model and reference licence fields, rebuilds the member number list, and maps
 * the edit flag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V70toV719.Address
{
    /// <summary>
    /// グループ短縮アドレスの変換クラスです
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// 指定されたグループ短縮アドレスのコレクションから、別のグループ短縮アドレスのコレクションに変換します
        /// </summary>
        /// <param name="sourceList">グループ短縮アドレスのコレクション</param>
        /// <returns> >グループ短縮アドレスのコレクション</returns>
        public static DataObjectV719.Device.Address.CGroupAbbrCollection Convert(DataObjectV70.Device.Address.CGroupAbbrCollection sourceList)
        {
            // An empty source gives an empty collection, and a null source throws at the foreach.
            DataObjectV719.Device.Address.CGroupAbbrCollection destList = new DataObjectV719.Device.Address.CGroupAbbrCollection();

            foreach (DataObjectV70.Device.Address.CGroupAbbr item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// 指定されたグループ短縮アドレスのデータを別のグループ短縮アドレスに変換します
        /// </summary>
        /// <param name="source">元のグループ短縮アドレス</param>
        /// <returns> >変換後のグループ短縮アドレス</returns>
        public static DataObjectV719.Device.Address.CGroupAbbr Convert(DataObjectV70.Device.Address.CGroupAbbr source)
        {
            DataObjectV719.Device.Address.CGroupAbbr dest = new DataObjectV719.Device.Address.CGroupAbbr();

            //デフォルト値を設定
            dest.SetDefault(true);

            //--------------------------------------------------------
            // グループ短縮アドレスへのコピー
            //--------------------------------------------------------
            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            //短縮アドレス番号リストのコピー
            dest.AbbrNoList
                = new DataObjectV719.Device.Address.Parameter.CAbbrNoList();
            // A new list is built and filled item by item, so dest never holds the source's list
            // object, and a null source list would throw here.
            foreach (string abbrno in source.AbbrNoList)
            {
                dest.AbbrNoList.Add(abbrno);
            }

            // 追加のプロパティ
            dest.Model = source.Model;
            // Unlike the abbreviated address converter, this copies all three reference licence
            // values from the source, and dest.ReferLicence must already exist after SetDefault or
            // construction.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            //--------------------------------------------------------
            // 編集フラグ
            //--------------------------------------------------------
            dest.EditFlag
                = UnityToUnity.V70toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
