/*
 * Converts V401 program-key data into the V79 model, either a whole collection item by item in
 * source order or a single key. A single key starts from SetDefault(true), takes its properties
 * through CTransferByReflection in property-to-property mode, and then gets its edit flag mapped
 * through Common.CCommon.GetEditFlag.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V401toV79.Address
{

    /// <summary>
    /// 短縮キー変換クラス
    /// </summary>
    /// <remarks></remarks>
    public class CProgramKey
    {

        /// <summary>
        /// 代入関数
        /// </summary>
        /// <param name="sourceList">変換元短縮キーリスト</param>
        /// <returns>変換後短縮キーリスト</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.Address.CProgramKeyCollection Convert(DataObjectV401.Device.Address.CProgramKeyCollection sourceList)
        {
            DataObjectV79.Device.Address.CProgramKeyCollection destList = default(DataObjectV79.Device.Address.CProgramKeyCollection);

            destList = new DataObjectV79.Device.Address.CProgramKeyCollection();

            foreach (DataObjectV401.Device.Address.CProgramKey sourceSubItem in sourceList)
            {
                destList.Add(Convert(sourceSubItem));
            }

            return destList;
        }

        /// <summary>
        /// 代入関数
        /// </summary>
        /// <param name="source">変換元短縮キー</param>
        /// <returns>変換後短縮キー</returns>
        /// <remarks></remarks>
        public static DataObjectV79.Device.Address.CProgramKey Convert(DataObjectV401.Device.Address.CProgramKey source)
        {
            DataObjectV79.Device.Address.CProgramKey dest = default(DataObjectV79.Device.Address.CProgramKey);

            dest = new DataObjectV79.Device.Address.CProgramKey();

            dest.SetDefault(true);
            { object refDest = dest; CTransferByReflection.Transfer(source, ref refDest, CTransferByReflection.CopyMethod.PropToProp); }
            // This is assigned after the reflective copy, so the mapped value is the one the
            // result keeps.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }

    }
}
