// Written from the V79toV401 copy of this class in DataConvertV79 (020), read as V7.19.
#region using 使用クラスリスト
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401.Common;

using DataObject79 = DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;
using DataObject401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address;
#endregion using 使用クラスリスト

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV401.Address
{
    /// <summary>
    /// アドレス帳 プログラムキーコンバータクラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// アドレス帳 プログラムキーオブジェクトコレクション生成処理
        /// </summary>
        /// <remarks>
        /// 自身のCシェル-ドライバ間データオブジェクト変数へ変換し返却する
        /// </remarks>
        /// <param name="sourceList">変換元</param>
        public static DataObject401.CProgramKeyCollection Convert(DataObject79.CProgramKeyCollection sourceList)
        {
            DataObject401.CProgramKeyCollection destList = new DataObject401.CProgramKeyCollection();

            foreach (DataObject79.CProgramKey source in sourceList)
            {
                DataObject401.CProgramKey dest = Convert(source);
                destList.Add(dest);
            }

            return destList;
        }

        /// <summary>
        /// アドレス帳 プログラムキーオブジェクト生成処理
        /// </summary>
        /// <remarks>
        /// 自身のCシェル-ドライバ間データオブジェクト変数へ変換し返却する
        /// </remarks>
        /// <param name="source">変換元</param>
        public static DataObject401.CProgramKey Convert(DataObject79.CProgramKey source)
        {
            DataObject401.CProgramKey dest = new DataObject401.CProgramKey();

            // Defaults go in first so that members the reflection copy does not match keep their
            // default values.
            dest.SetDefault(true);

            object dest2 = dest;
            // The boxed object variable lets Transfer take the destination by ref while dest keeps
            // pointing at the same object.
            CTransferByReflection.Transfer(source, ref dest2, CTransferByReflection.CopyMethod.FieldToProp);

            // Set after the copy so the mapped edit state replaces any value the copy wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
