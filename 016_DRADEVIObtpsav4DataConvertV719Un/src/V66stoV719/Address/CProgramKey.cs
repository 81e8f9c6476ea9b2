// Written from the V66stoV79 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719.Common;
using DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V66stoV719.Address
{
    /// <summary>
    /// ワンタッチ情報
    /// </summary>
    public class CProgramKey
	{
        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="sourceList">移動元リスト</param>
        /// <returns>変換後リスト</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection Convert(DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKeyCollection sourceList)
        {
            //コレクション作成
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection destList = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection();
            // Every one-touch key is converted; no entries are filtered out.
            foreach (DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKey source in sourceList)
            {
                destList.Add(Convert(source));
            }
            return destList;
        }

        /// <summary>
        /// Convert
        /// </summary>
        /// <param name="source">移動元リスト</param>
        /// <returns>Convert</returns>
        /// <remarks>V719コンバータ用</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey Convert(DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Address.CProgramKey source)
        {
            // Same pattern as CAbbr.Convert: V719 defaults first, then a reflection copy, then the
            // mapped edit flag.
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey dest = new DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey();
            //デフォルト値を変換先の情報にセットする

            dest.SetDefault(true);
            //第二引数はObject型のため、一度受け皿を作る
            Object obj = dest;
            // Transfer takes the target as ref object, so obj aliases dest and the copy lands in
            // dest.
            CTransferByReflection.Transfer(source, ref obj, CTransferByReflection.CopyMethod.PropToField);
            // Set after the reflection copy so that the mapped flag wins over anything Transfer
            // wrote.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            return dest;
        }
    }
}
