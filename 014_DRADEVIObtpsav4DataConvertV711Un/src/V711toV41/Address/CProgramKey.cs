/*
 * Converts V7.11 program-key entries into V4.1 ones. Each source entry gets one new entry in
 * source order, with no filtering. Each entry is given defaults, filled by a reflection copy from
 * the source, and then has its edit flag mapped through CCommon.GetEditFlag.
 */
using System;
using System.Linq;

using DataObjectV711 = DRADEVIO.bt.psa.v4.DataObjectV711;
using DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41;
using DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV41.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV41.Address
{
    /// <summary>
    /// V711→V41
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// CProgramKeyListを変換する
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV41.Device.Address.CProgramKeyCollection Convert(DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV41.Device.Address.CProgramKeyCollection destList = new DataObjectV41.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV711.Device.Address.CProgramKey source in sourceList)
            {
                // A null sourceList throws in the foreach; otherwise the output has the same
                // length and order as the input.
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// CProgramKey単位でのデータの変換
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV41.Device.Address.CProgramKey Convert(DataObjectV711.Device.Address.CProgramKey source)
        {
            DataObjectV41.Device.Address.CProgramKey dest = new DataObjectV41.Device.Address.CProgramKey();
            // Defaults are set before the copy, so properties the reflection transfer leaves alone
            // keep their default values.
            dest.SetDefault(true);

            object from = dest;
            // The transfer fills dest through from, which refers to the same object, using
            // FieldToProp mode.
            CTransferByReflection.Transfer(source, ref from, CTransferByReflection.CopyMethod.FieldToProp);

            // 編集フラグ
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            // The edit flag was set after the reflection copy, so the mapped value replaces
            // whatever the transfer wrote.
            return dest;
        }
    }
}
