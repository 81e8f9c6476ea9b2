/*
 * Converts v55 group entries of the address book into new v711 group entries, one output per
 * input, keeping source order and filtering nothing. Each entry starts from SetDefault(true). It
 * then receives its fields by explicit assignment and ends with the edit flag mapped by
 * Common.CCommon.GetEditFlag.
 */
using System;
using v711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using v55 = DRADEVIO.bt.psa.v4.DataObjectV55;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V55toV711.Address {
    public class CGroupAbbr {


        /// <summary>
        /// ベース型の置き換えを実施（ＤＢ用ＳＱＬクエリなどで使用）
        /// </summary>
        /// <remarks>
        /// プロパティ単位での置き換え（項目間の妥当性チェックは実施しない）
        /// </remarks>
        /// <param name="sourceList">変換前変数</param>
        /// <returns>変換後変数</returns>
        public static v711.Device.Address.CGroupAbbrCollection Convert(v55.Device.Address.CGroupAbbrCollection sourceList) {

            // インスタンス作成
            v711.Device.Address.CGroupAbbrCollection destList = new v711.Device.Address.CGroupAbbrCollection();

            // 変換前の型で展開
            foreach (v55.Device.Address.CGroupAbbr source in sourceList) {

                // Each source entry is converted independently; an empty source collection yields
                // an empty v711 collection.
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// ベース型の置き換えを実施（ＤＢ用ＳＱＬクエリなどで使用）
        /// </summary>
        /// <remarks>
        /// プロパティ単位での置き換え（項目間の妥当性チェックは実施しない）
        /// </remarks>
        /// <param name="source">変換前変数</param>
        /// <returns>変換後変数</returns>
        public static v711.Device.Address.CGroupAbbr Convert(v55.Device.Address.CGroupAbbr source) {

            // インスタンス作成
            v711.Device.Address.CGroupAbbr dest = new v711.Device.Address.CGroupAbbr();

            // SetDefaultで初期化を行う
            dest.SetDefault(true);

            dest.GroupAbbrNo = source.GroupAbbrNo;
            dest.Name = source.Name;
            dest.SendGroup = source.SendGroup;

            // A new AbbrNoList is built and filled string by string, so the v711 entry does not
            // share the source's list object. source.AbbrNoList must be non-null.
            dest.AbbrNoList = new v711.Device.Address.Parameter.CAbbrNoList();
            foreach (string str in source.AbbrNoList) {
                dest.AbbrNoList.Add(str);
            }
            dest.Model = source.Model;
            // All three ReferLicence values are copied from the source into the object left by
            // SetDefault, which must therefore be non-null.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo;
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel;
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence;

            // 編集フラグを正しい値に置き換える
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
