/*
 * Converts program key entries from the V719 model to the V322 model. The collection Convert
 * builds a new list with one entry per source entry, in source order, without filtering. The
 * single-entry Convert sets a new V322 object to defaults, fills it by reflection using
 * FieldToProp, and then sets EditFlag through CCommon.GetEditFlag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV322.Address
{
    /// <summary>
    /// 機器情報（プログラムキー）クラス
    /// </summary>
    public class CProgramKey
    {
        // 2013/07/12 DRANENEX ADD START Fax対応
        /// <summary>
        /// 機器情報（プログラムキー）クラスの変換(V7.19→V3.22)(コレクション)
        /// </summary>
        /// <param name="sourceList">V7.19 機器情報（プログラムキー）クラスコレクションを取得する。</param>
        /// <returns>V3.22 機器情報（プログラムキー）クラスコレクションを返す。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKeyCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            // An empty source gives an empty list, and a null source makes the foreach throw.
            DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKeyCollection
                    ret_clist = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey item in sourceList)
            {
                ret_clist.Add(Convert(item));
            }
            return ret_clist;
        }

        /// <summary>
        /// 機器情報（プログラムキー）クラスの変換(v7.19→v3.22)(単体)
        /// </summary>
        /// <param name="source">V7.19 変換対象となる機器情報（プログラムキー）クラスを取得する。</param>
        /// <returns>V3.22 変換後の機器情報（プログラムキー）クラスを返す。</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey Convert(
                    DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey ret_source = new DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey();

            // 初期値設定
            ret_source.SetDefault(true);
            // Transfer takes its target as a ref object. Returning ret_source relies on Transfer
            // filling this same instance rather than storing a new one in ret_item.
            object ret_item = ret_source;
            // SetDefault runs before this transfer, so transferred values override the defaults.
            // EditFlag is assigned after it, so the transferred flag is always replaced by the
            // mapped one.
            CTransferByReflection.Transfer(source, ref ret_item, CTransferByReflection.CopyMethod.FieldToProp);

            // 2020/09/03 DRANENEX ADD START
            //
            //    V3.22 送信機能ﾊﾟｯｹｰｼﾞ対応：機器情報変換
            //
            //      スタータキーの変換もれを対応
            //
            ret_source.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // 2020/09/03 DRANENEX ADD END

            return ret_source;
        }
        // 2013/07/12 DRANENEX ADD END

    }
}
