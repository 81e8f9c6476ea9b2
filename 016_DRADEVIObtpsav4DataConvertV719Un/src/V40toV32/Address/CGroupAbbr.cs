/*
 * Forwards group address table conversions, for a whole collection or a single entry, unchanged to
 * the CGroupAbbr class in the DataConvertV40 V40toV32 namespace, so the results come entirely from
 * there.
 */
using System;
using System.Text;
using N32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address;
using src_v4 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address;


namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V40toV32.Address
{
    /// <summary>
    /// グループ番号表のデータ変換クラス
    /// </summary>
    public class CGroupAbbr
    {
        /// <summary>
        /// グループ番号表のデータ変換
        /// </summary>
        /// <param name="sourceList">変換前</param>
        /// <returns>変換後</returns>
        public static N32::CGroupAbbrCollection Convert(src_v4::CGroupAbbrCollection sourceList)
        {
            // The collection is handed over as it is; null and empty handling belong to the target
            // method.
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(sourceList);
        }


        /// <summary>
        /// グループ番号表のデータ変換
        /// </summary>
        /// <param name="source">変換前のグループ番号表</param>
        /// <returns>変換後のグループ番号表</returns>
        public static N32::CGroupAbbr Convert(src_v4::CGroupAbbr source)
        {
            // One group entry is forwarded in the same way, with no local checks.
            return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Address.CGroupAbbr.Convert(source);
        }
    }
}
