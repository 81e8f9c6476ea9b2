/*
 * Forwards program key table conversions, for a whole collection or a single entry, unchanged to
 * the CProgramKey class in the DataConvertV40 V40toV32 namespace, adding no logic of its own.
 */
using System;
using System.Text;
using N32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address;
using src_v4 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V40toV32.Address
{
    /// <summary>
    /// ファンクションキー短縮番号表のデータ変換クラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// ファンクションキー短縮番号表のデータ変換
        /// </summary>
        /// <param name="sourceList">変換前</param>
        /// <returns>変換後</returns>
        public static N32::CProgramKeyCollection Convert(src_v4::CProgramKeyCollection sourceList)
        {
            // The collection is handed over as it is; null and empty handling belong to the target
            // method.
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(sourceList);
        }

        /// <summary>
        /// ファンクションキー短縮番号表のデータ変換
        /// </summary>
        /// <param name="source">変換前のファンクションキー短縮番号表</param>
        /// <returns>変換後のファンクションキー短縮番号表</returns>
        public static N32::CProgramKey Convert(src_v4::CProgramKey source)
        {
            // One program key entry is forwarded in the same way, with no local checks.
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CProgramKey.Convert(source);
        }
    }
}
