/*
 * Converts program key entries from the V345 model to the V79 model. The collection overload
 * converts each source key in order with no filtering, so the result has the same count as the
 * input. The item overload resets a new V79 key with SetDefault(true) and fills it from the source
 * through CTransferByReflection.Transfer, using the PropToField method. It then overwrites
 * EditFlag with the value mapped by CCommon.GetEditFlag.
 */
using V345 = DRADEVIO.bt.psa.v4.DataObjectV345;
using V79 = DRADEVIO.bt.psa.v4.DataObjectV79;
using DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common;
using DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address;
using System;
using System.Text;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address;
using DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V345toV79.Address
{
    /// <summary>
    /// デバイスプログラムキークラス
    /// </summary>
    public class CProgramKey 
    {
        /// <summary>
        /// コレクション情報を変更する
        /// </summary>
        /// <param name="sourceList">変換元リスト</param>
        /// <returns>変換したリスト</returns>
        public static V79.Device.Address.CProgramKeyCollection Convert(V345.Device.Address.CProgramKeyCollection sourceList)
        {
            V79.Device.Address.CProgramKeyCollection destList = new V79.Device.Address.CProgramKeyCollection();

            // V345 -> V79 変換
            foreach (V345.Device.Address.CProgramKey source in sourceList)
            {
                // 変換
                destList.Add(CProgramKey.Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// アイテム情報を変更する
        /// </summary>
        /// <param name="source">変換元アイテム</param>
        /// <returns>変換したアイテム</returns>
        public static V79.Device.Address.CProgramKey Convert(V345.Device.Address.CProgramKey source)
        {
            // 変換結果
            V79.Device.Address.CProgramKey dest = new V79.Device.Address.CProgramKey();
            // 初期化する
            dest.SetDefault(true);
            // 変換
            object obj = dest as object;
            // obj refers to the same instance as dest, and dest is what the method returns.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
            // EditFlag is assigned after the transfer, so the mapped value replaces anything the
            // transfer copied into it.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V345toV79.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
