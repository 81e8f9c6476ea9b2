// Written from the V79toV422 copy of this class in DataConvertV79 (020), read as V7.19.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV422.Address
{
    /// <summary>
    /// Converts V7.19 program keys to V4.2.2 program keys, one at a time or as a whole collection,
    /// copying members by reflection and then remapping the edit flag.
    /// </summary>
    public class CProgramKey
    {
        #region public
        #region 指定のリストを複数件をV4.2.2オブジェクトに変換

        /// <summary>
        /// リストを変換
        /// </summary>
        /// <param name="sourceList">変換対象</param>
        /// <returns>返却オブジェクト</returns>
        public static DataObjectV422.Device.Address.CProgramKeyCollection Convert(DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            // One converted entry is added per source item, in source order.
            DataObjectV422.Device.Address.CProgramKeyCollection retList = new DataObjectV422.Device.Address.CProgramKeyCollection();
            foreach (DataObjectV719.Device.Address.CProgramKey work in sourceList)
            {
                retList.Add(Convert(work));
            }
            return retList;
        }
        #endregion
        #region 指定のオブジェクトをV4.2.2オブジェクトに変換

        /// <summary>
        /// オブジェクト変換
        /// </summary>
        /// <param name="source">変換対象</param>
        /// <returns>返却オブジェクト</returns>
        public static DataObjectV422.Device.Address.CProgramKey Convert(DataObjectV719.Device.Address.CProgramKey source)
        {
            DataObjectV422.Device.Address.CProgramKey retKey = new DataObjectV422.Device.Address.CProgramKey();
            // Defaults are set first so that anything the reflection copy does not fill keeps its
            // V4.2.2 default.
            retKey.SetDefault(true);
            //
            // 全情報をそのままコピー
            object dest = retKey;
            // Transfer takes its target as a ref object, so retKey is passed through the object
            // variable dest; the method then continues with retKey.
            CTransferByReflection.Transfer(source, ref dest, CTransferByReflection.CopyMethod.FieldToProp);
            //
            // 編集情報は転送先
            retKey.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);
            // EditFlag is assigned after the transfer, so the value mapped by GetEditFlag replaces
            // whatever the reflection copy put there.
            return retKey;
        }
        #endregion
        #endregion
    }
}
