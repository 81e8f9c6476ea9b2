/*
 * Converts V711 program-key entries into V52 ones, one output per input. Each entry starts as a
 * defaulted object, takes every same-named value from the source by reflection, and then receives
 * the mapped edit flag.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV52.Address
{
    /// <summary>
    /// プログラムキー情報の変換を行うクラス
    /// </summary>
    public class CProgramKey
    {
        #region パブリックメソッド
        /// <summary>
        /// 指定したオブジェクトのリストから新しくリストを作成し返す
        /// </summary>
        /// <param name="sourceList">元データのリスト</param>
        /// <returns>変換したリスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKeyCollection _Result = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey _Item in sourceList)
            {
                // No entry is skipped, so the result has as many items as the source list.
                _Result.Add(Convert(_Item));
            }

            return _Result;
        }

        /// <summary>
        /// 指定したオブジェクトから新しくオブジェクトを作成し返す
        /// </summary>
        /// <param name="source">変換元オブジェクト</param>
        /// <returns>変換したオブジェクト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV711.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKey _Result = new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKey();
            // Defaults come first so that destination members the reflection copy does not reach
            // keep their default values.
            _Result.SetDefault(true);

            // コピー処理(同じ名称のフィールド・プロパティ同士で値を上書き)
            object o = _Result;
            // Only members matched by name are copied. The returned _Result is the object o
            // referred to when the call was made.
            CTransferByReflection.Transfer(source, ref o, CTransferByReflection.CopyMethod.FieldToProp);
            // The edit flag is set after the copy so that the mapped value overrides anything the
            // reflection step left there.
            _Result.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV711.UnityToUnity.V711toV52.Common.CCommon.GetEditFlag(source.EditFlag);
            return _Result;
        }
        #endregion
    }
}
