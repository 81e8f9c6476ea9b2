/*
 * Converts program key entries from the V515s model into the V79 model. The collection overload
 * builds a new collection holding a converted copy of every source key. The item overload creates
 * a defaulted destination, fills it through the reflection-based transfer and then sets its edit
 * flag from the source.
 */
using System;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V515stoV79.Address {
    /// <summary>
    /// プログラムキー
    /// </summary>
    public class CProgramKey {

        /// <summary>
        /// コレクションコピー
        /// </summary>
        /// <param name="sourceList">コピー元リスト</param>
        /// <returns>コピー先リスト</returns>
        /// <remarks>コピー先リストは新規に作成され返される</remarks>
        public static DataObjectV79.Device.Address.CProgramKeyCollection Convert(
            DataObjectV515s.Device.Address.CProgramKeyCollection sourceList) {
            DataObjectV79.Device.Address.CProgramKeyCollection dest = new DataObjectV79.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV515s.Device.Address.CProgramKey item in sourceList) {
                dest.Add(Convert(item));
            }
            return dest;
        }

        /// <summary>
        /// プログラムキー変換
        /// </summary>
        /// <param name="source">変換元項目データ</param>
        /// <returns>変換先項目データ</returns>
        /// <remarks>変換先項目データは新規に作成され返される</remarks>
        public static DataObjectV79.Device.Address.CProgramKey Convert(DataObjectV515s.Device.Address.CProgramKey source) {
            DataObjectV79.Device.Address.CProgramKey dest = new DataObjectV79.Device.Address.CProgramKey();
            // Defaults come first, so members the transfer leaves alone keep their default values.
            // EditFlag is assigned after the transfer, so the GetEditFlag mapping is the value
            // that remains.
            dest.SetDefault(true);
            object destObj = dest;
            CTransferByReflection.Transfer(source, ref destObj,
                CTransferByReflection.CopyMethod.PropToField);
            dest.EditFlag =
                Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
