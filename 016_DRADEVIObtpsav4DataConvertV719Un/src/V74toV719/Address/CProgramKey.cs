/*
 * Converts V74 program keys into V719 program keys, producing one destination per source item in
 * order, with no filtering. Each destination is reset with SetDefault(true) and filled by a
 * reflection copy from source properties to destination fields. It is then given the edit flag
 * mapped by CCommon.GetEditFlag, which overrides whatever flag the copy produced.
 */
using System;
using System.Text;

using Source = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CProgramKey;
using Dest = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V74toV719.Address
{
    /// <summary>
    /// CProgramKeyクラスのデータ変換処理を行うクラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// 登録キーコレクションの変換を行う
        /// </summary>
        /// <param name="sourceList">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV719.Device.Address.CProgramKeyCollection Convert(
            DataObjectV74.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV719.Device.Address.CProgramKeyCollection destList =
                new DataObjectV719.Device.Address.CProgramKeyCollection();
            // A null sourceList throws at the foreach; an empty one yields an empty collection.
            foreach (Source source in sourceList)
            {
                destList.Add(CProgramKey.Convert(source));
            }

            return destList;
        }

        /// <summary>
        /// 登録キー1件の変換を行う
        /// </summary>
        /// <param name="source">変換元</param>
        /// <returns>変換先</returns>
        public static DataObjectV719.Device.Address.CProgramKey Convert(DataObjectV74.Device.Address.CProgramKey source)
        {
            DataObjectV719.Device.Address.CProgramKey dest = new DataObjectV719.Device.Address.CProgramKey();
            // Defaults come first, so fields the reflection copy leaves alone keep their default
            // values.
            dest.SetDefault(true);

            // リフレクションによるメンバのコピー（互換性あり）
            object objDest = dest;
            CTransferByReflection.Transfer(source, ref objDest, CTransferByReflection.CopyMethod.PropToField);

            dest.EditFlag = DataConvertV719.UnityToUnity.V74toV719.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
