// Written from the V66toV79 copy of this class in DataConvertV79 (020), read as V7.27.
using DataConvert = DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66toV727.Common.CCommon;
using DataObject66 = DRADEVIO.bt.psa.v4.DataObjectV66;
using DataObject = DRADEVIO.bt.psa.v4.DataObjectV727;

namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V66toV727.Address
{
    /// <summary>
    /// プログラムキー登録情報を変換します
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキーリストを変換します
        /// </summary>
        /// <param name="sourceList">変換元プログラムキーリスト</param>
        /// <returns>変換後プログラムキーリスト</returns>
        public static DataObject.Device.Address.CProgramKeyCollection Convert(DataObject66.Device.Address.CProgramKeyCollection sourceList)
        {
            // Converts each entry one to one, keeping count and order, with no filter; an empty
            // source gives an empty list.
            DataObject.Device.Address.CProgramKeyCollection destList = new DataObject.Device.Address.CProgramKeyCollection();

            foreach (DataObject66.Device.Address.CProgramKey A_source in sourceList)
            {
                destList.Add(CProgramKey.Convert(A_source));
            }
            return destList;
        }

        /// <summary>
        /// プログラムキー登録情報を変換します
        /// </summary>
        /// <param name="source">変換元プログラムキーリスト</param>
        /// <returns>変換後プログラムキーリスト</returns>
        public static DataObject.Device.Address.CProgramKey Convert(DataObject66.Device.Address.CProgramKey source)
        {
            DataObject.Device.Address.CProgramKey dest = new DataObject.Device.Address.CProgramKey();

            // Same steps as CAbbr.Convert: apply defaults first, then run the reflection transfer
            // through an object-typed local, because the ref parameter is typed object. The edit
            // flag is mapped last so it replaces whatever the transfer wrote.
            dest.SetDefault(true);
            object objTemp = dest;
            CTransferByReflection.Transfer(source, ref objTemp, CTransferByReflection.CopyMethod.PropToField);

            //エディットフラグ設定
            dest.EditFlag = DataConvert.GetEditFlag(source.EditFlag);

            return dest;
        }
        
    }
}
