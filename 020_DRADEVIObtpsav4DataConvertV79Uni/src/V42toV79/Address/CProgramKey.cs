/*
 * Converts V42 program-key entries into V79 ones, one new object per source entry in source order.
 * Each entry is defaulted with SetDefault(true), copied by CTransferByReflection.Transfer, and
 * then has its edit flag mapped with CCommon.GetEditFlag. A null source collection makes the loop
 * throw NullReferenceException.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V42toV79.Common;
using DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V42toV79.Address
{
    /// <summary>
    /// CProgramKeyクラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// DataObjectV42：CProgramKeyクラスの変換(配列)
        /// </summary>
        /// <param name="sourceList">変換元オブジェクト</param>
        /// <returns>CProgramKey</returns>
        public static CProgramKeyCollection Convert(DataObjectV42.Device.Address.CProgramKeyCollection sourceList)
        {
            // DataObjectV79のCProgramKeyCollectionインスタンス
            CProgramKeyCollection destList = new CProgramKeyCollection();

            // 分だけ繰り返し
            foreach (DataObjectV42.Device.Address.CProgramKey sourceItem in sourceList)
            {
                // Listに追加
                destList.Add(Convert(sourceItem));
            }

            // 変換結果を返す
            return destList;
        }

        /// <summary>
        /// DataObjectV42：CProgramKeyクラスの変換(オブジェクト)
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>CProgramKey</returns>
        public static DataObjectV79.Device.Address.CProgramKey Convert(DataObjectV42.Device.Address.CProgramKey source)
        {
            // DataObjectV79のCProgramKeyインスタンス
            DataObjectV79.Device.Address.CProgramKey dest = new DataObjectV79.Device.Address.CProgramKey();
            dest.SetDefault(true);
            // clone
            object objDest = dest;
            // Transfer takes its target as a ref object, so dest goes through objDest; the edit
            // flag is assigned afterward so the mapped value is the one kept.
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);

            // 編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
