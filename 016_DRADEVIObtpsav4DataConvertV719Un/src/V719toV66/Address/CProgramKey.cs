// Written from the V79toV66 copy of this class in DataConvertV79 (020), read as V7.19.
using V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device;
using V719 = DRADEVIO.bt.psa.v4.DataObjectV719.Device;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV66.Address
{
    /// <summary>
    /// プログラムキークラス
    /// (V719⇒Unity共通)
    /// </summary>
    public class CProgramKey
    {
        #region "Convertメソッド"
        /// <summary>
        /// プログラムキーリストの変換
        /// </summary>
        /// <param name="sourceList">変換前プログラムキーリスト</param>
        /// <returns>変換後プログラムキーリスト</returns>
        public static V66.Address.CProgramKeyCollection Convert(V719.Address.CProgramKeyCollection sourceList)
        {
            // 戻り値宣言
            V66.Address.CProgramKeyCollection retVal = new V66.Address.CProgramKeyCollection();

            foreach (V719.Address.CProgramKey cProgramKey in sourceList)
            {
                retVal.Add(Convert(cProgramKey));
            }
            return retVal;
        }
        #endregion

        #region "Convertメソッド"
        /// <summary>
        /// プログラムキーの変換
        /// </summary>
        /// <param name="source">変換前プログラムキー</param>
        /// <returns>変換後プログラムキー</returns>
        public static V66.Address.CProgramKey Convert(V719.Address.CProgramKey source)
        {
            // 戻り値宣言
            V66.Address.CProgramKey retVal = new V66.Address.CProgramKey();
            // Defaults go in first so properties the reflection copy does not reach keep defined
            // values.
            retVal.SetDefault(true);

            // ディープコピー
            object cDest = retVal;
            // Fields of the source are copied by reflection onto matching properties of the boxed
            // destination.
            CTransferByReflection.Transfer(source, ref cDest, CTransferByReflection.CopyMethod.FieldToProp);

            // Set after the copy so the mapped edit flag replaces whatever the copy wrote.
            retVal.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return retVal;
        }
        #endregion
    }
}
