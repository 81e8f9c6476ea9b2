/*
 * Converts V70 program keys into V719 ones. The collection method converts every entry in source
 * order. The item method starts from V719 defaults, fills the entry with the reflection-based
 * transfer in PropToField mode, and then sets the edit flag through the common mapping, so the
 * mapped value replaces whatever the transfer wrote.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V70toV719.Address
{
    /// <summary>
    /// プログラムキーの変換クラスです
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// 指定されたプログラムキーのコレクションから、別のプログラムキーのコレクションに変換します
        /// </summary>
        /// <param name="sourceList">プログラムキーのコレクション</param>
        public static DataObjectV719.Device.Address.CProgramKeyCollection Convert(DataObjectV70.Device.Address.CProgramKeyCollection sourceList)
        {
            // An empty source gives an empty collection, and a null source throws at the foreach.
            DataObjectV719.Device.Address.CProgramKeyCollection destList = new DataObjectV719.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV70.Device.Address.CProgramKey item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// 指定されたプログラムキーのデータを別のプログラムキーに変換します
        /// </summary>
        /// <param name="source">元のプログラムキー</param>
        public static DataObjectV719.Device.Address.CProgramKey Convert(DataObjectV70.Device.Address.CProgramKey source)
        {
            DataObjectV719.Device.Address.CProgramKey dest = new DataObjectV719.Device.Address.CProgramKey();
            dest.SetDefault(true);

            //--------------------------------------------------------
            // プログラムキーへのコピー
            //--------------------------------------------------------
            object destObj = dest;
            // destObj is needed because the ref parameter is typed object, and the returned dest
            // is the instance it referenced before the call.
            CTransferByReflection.Transfer(
                source, ref destObj, CTransferByReflection.CopyMethod.PropToField);

            //--------------------------------------------------------
            // 編集フラグ
            //--------------------------------------------------------
            dest.EditFlag
                = UnityToUnity.V70toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
