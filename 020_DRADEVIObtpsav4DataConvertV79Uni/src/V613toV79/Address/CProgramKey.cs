/*
 * Converts personal program keys from the V613 objects to the V79 objects, building a new list
 * with one entry for each source entry in source order. Each entry is given defaults, then filled
 * by a reflection copy from the source's properties into its fields. Its edit flag is then mapped
 * by CCommon.GetEditFlag.
 */
using System;
using DataObjectV613 = DRADEVIO.bt.psa.v4.DataObjectV613;
using DataObjectV79 = DRADEVIO.bt.psa.v4.DataObjectV79;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V613toV79.Address
{
    /// <summary>
    /// 個人キー
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// 変換を行う
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換先リスト</returns>
        public static DataObjectV79.Device.Address.CProgramKeyCollection Convert(DataObjectV613.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV79.Device.Address.CProgramKeyCollection destList = new DataObjectV79.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV613.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// アイテムを変換する
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <returns>変換先アイテム</returns>
        public static DataObjectV79.Device.Address.CProgramKey Convert(DataObjectV613.Device.Address.CProgramKey source)
        {
            DataObjectV79.Device.Address.CProgramKey dest = new DataObjectV79.Device.Address.CProgramKey();
            dest.SetDefault(true);

            object obj = dest;
            // The method returns dest, not obj, so it depends on the transfer filling the object
            // it was handed rather than replacing it.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);

            // Assigned after the transfer, so this mapped value wins over any edit flag the copy
            // set.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V613toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
