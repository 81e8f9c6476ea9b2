/*
 * Converts program-key entries from the version-74 model to version 79, producing one new object
 * per source entry in source order with nothing filtered. Each object is prepared with
 * SetDefault(true), filled by a reflection-based property-to-field transfer, and then given an
 * edit flag mapped through CCommon.GetEditFlag.
 */
using System;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V74toV79.Common;
using DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;
// T74 -> T79

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V74toV79.Address
{
    /// <summary>
    ///		プログラムキーのデータコンバータ
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        ///		データコレクション一括作成
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>変換先オブジェクト</returns>
        public static DataObjectV79.Device.Address.CProgramKeyCollection Convert(DataObjectV74.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV79.Device.Address.CProgramKeyCollection destList = new DataObjectV79.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV74.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }
        /// <summary>
        ///		アドレスセット一括変換
        /// </summary>
        /// <param name="source">設定値</param>
        /// <returns></returns>
        public static DataObjectV79.Device.Address.CProgramKey Convert(DataObjectV74.Device.Address.CProgramKey source)
        {
            DataObjectV79.Device.Address.CProgramKey dest = new DataObjectV79.Device.Address.CProgramKey();
            // リフレクションコピー用に「SetDefault(true)」でコレクション生成しておく
            dest.SetDefault(true);
            // プロパティをフィールドに属性チェックを行いながらコピー
            object destObj = dest;
            // destObj starts out as the same instance as dest, and dest is the object returned.
            CTransferByReflection.Transfer(source, ref destObj, CTransferByReflection.CopyMethod.PropToField);
            // Set after the transfer so the mapped flag replaces any value the reflection copy
            // produced.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
