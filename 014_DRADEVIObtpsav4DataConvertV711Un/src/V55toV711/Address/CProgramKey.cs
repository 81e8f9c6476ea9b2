/*
 * Converts v55 program-key entries into new v711 program-key entries, one per input, keeping
 * source order and filtering nothing. Each entry is initialised by SetDefault(true) and filled by
 * a reflection transfer from source properties into dest fields. It is then given the edit flag
 * mapped by Common.CCommon.GetEditFlag.
 */
using System;
using v711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using v55 = DRADEVIO.bt.psa.v4.DataObjectV55;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V55toV711.Address {
    public class CProgramKey {

        /// <summary>
        /// ベース型の置き換えを実施（ＤＢ用ＳＱＬクエリなどで使用）
        /// </summary>
        /// <remarks>
        /// プロパティ単位での置き換え（項目間の妥当性チェックは実施しない）
        /// </remarks>
        /// <param name="sourceList">変換前変数</param>
        /// <returns>変換後変数</returns>
        public static v711.Device.Address.CProgramKeyCollection Convert(v55.Device.Address.CProgramKeyCollection sourceList) {

            // インスタンス作成
            v711.Device.Address.CProgramKeyCollection destList = new v711.Device.Address.CProgramKeyCollection();

            // 変換前の型で展開
            foreach (v55.Device.Address.CProgramKey source in sourceList) {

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
        public static v711.Device.Address.CProgramKey Convert(v55.Device.Address.CProgramKey source) {

            // インスタンス作成
            v711.Device.Address.CProgramKey dest = new v711.Device.Address.CProgramKey();

            // SetDefaultで初期化を行う
            dest.SetDefault(true);

            // リフレクションでクローン作成
            object obj = (object)dest;
            // SetDefault(true) has already run, so the transfer starts from an entry holding
            // defaults. It reads source properties and writes dest fields.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);

            // 編集フラグを正しい値に置き換える
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // EditFlag is assigned after the transfer so that the GetEditFlag mapping is what the
            // caller receives.
            return dest;
        }
    }
}
