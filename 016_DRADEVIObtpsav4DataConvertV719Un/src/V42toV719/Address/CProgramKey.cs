/*
 * Converts V42 CProgramKey entries into new V719 objects, one per source entry, in source order
 * and with none skipped. Each item is defaulted with SetDefault(true), then filled by
 * CTransferByReflection using the PropToField copy method, and finally given the edit flag mapped
 * by CCommon.GetEditFlag.
 */
using System;
using V42Device = DRADEVIO.bt.psa.v4.DataObjectV42.Device;
using V719Device = DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V42toV719.Address
{
    /// ------------------------------------------------------------------------
    /// <summary>
    /// 『コラボゲート用』プログラムキーの転送待ちリストの変換クラスです。
    /// </summary>
    /// <remarks>
    /// 変換日時：12/06/11
    /// </remarks>
    /// ------------------------------------------------------------------------
    public class CProgramKey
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
        public static V719Device.Address.CProgramKeyCollection Convert(V42Device.Address.CProgramKeyCollection sourceList)
        {
            //自身のコレクションを生成
            V719Device.Address.CProgramKeyCollection destList = new V719Device.Address.CProgramKeyCollection();

            //元コレクションの全ての要素を、先頭から順に走査
            foreach (V42Device.Address.CProgramKey source in sourceList)
            {
                //自身のコレクションに自身の要素を追加
                destList.Add(Convert(source));
            }

            //自身のコレクションを戻します。
            return destList;
        }

        /// --------------------------------------------------------------------
        /// <summary>
        /// インスタンスを指定し、転送用クラスに変換します。
        /// </summary>
        /// <param name="source">プログラムキー</param>
        /// <returns>変換後クラスデータ</returns>
        /// <remarks>
        /// 変換日時：12/06/11
        /// </remarks>
        /// --------------------------------------------------------------------
        public static V719Device.Address.CProgramKey Convert(V42Device.Address.CProgramKey source)
        {
            // A new destination is created for every call, so nothing is reused between entries of
            // a collection.
            V719Device.Address.CProgramKey dest = new V719Device.Address.CProgramKey();
            // クラスメンバ変数を初期化
            dest.SetDefault(true);
            object destObject = dest;
            // The transfer fills its target through an object variable because it takes ref
            // object; the method goes on using dest afterwards.
            CTransferByReflection.Transfer(source, ref destObject, CTransferByReflection.CopyMethod.PropToField);
            // This is set after the transfer, so the mapped flag replaces whatever EditFlag held
            // before.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
        #endregion
    }

}
