/*
 * Converts a V79 program key list into a V345 list, one entry per source entry and in the same
 * order. Each entry is a new object reset with SetDefault(true) and filled by reflection transfer.
 * Its edit flag is then mapped through Common.CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV345.Address
{
    /// <summary>
    ///  プログラムキー情報クラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        ///  プログラムキーの変換
        /// </summary>
        /// <param name="sourceList">プログラムキークラス CProgramKeyCollection</param>
        /// <returns>プログラムキークラス CProgramKeyCollection</returns>
        public static DataObjectV345.Device.Address.CProgramKeyCollection Convert(DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV345.Device.Address.CProgramKeyCollection destList = new DataObjectV345.Device.Address.CProgramKeyCollection();
            
            foreach (DataObjectV79.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }

            return destList;
        }
        public static DataObjectV345.Device.Address.CProgramKey Convert(DataObjectV79.Device.Address.CProgramKey source)
        {
            // A new object is created for every key, so existing destination entries are never
            // updated on this path.
            DataObjectV345.Device.Address.CProgramKey dest = new DataObjectV345.Device.Address.CProgramKey();

            // 初期化
            dest.SetDefault(true);

            // リフレクションを使って変換する
            object boxed_dest = dest;
            // The default values from SetDefault stay in place for anything the transfer does not
            // write.
            CTransferByReflection.Transfer(source, ref boxed_dest, CTransferByReflection.CopyMethod.FieldToProp);

            // The edit flag is assigned after the transfer, so the mapped value is the one kept.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
