/*
 * Converts V79 program-key entries into V51 ones, one by one or as a collection that keeps the
 * source order and count. Each entry is built with SetDefault(true) and filled by a reflection
 * transfer from the source. Finally it is given the V51 edit flag mapped from the source flag,
 * which replaces any value the transfer wrote.
 */
using System;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV51.Address
{
    /// <summary>
    /// プログラムキーデータ変換クラス。
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// プログラムキークラスのコレクションに変換します。  
        /// </summary>
        /// <param name="sourceList">プログラムキーの元データ。</param>
        /// <returns>プログラムキークラスのコレクション。</returns>
        /// <remarks>V79からV51のプログラムキークラスのコレクションへの変換。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection Convert
            (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKeyCollection sourceList)
        {
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection destList
                = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey cSource in sourceList)
            {
                destList.Add(Convert(cSource));
            }

            return destList;
        }


        /// <summary>
        /// プログラムキークラスに変換します。  
        /// </summary>
        /// <param name="source">プログラムキーの元データ。</param>
        /// <returns>プログラムキークラス。</returns>
        /// <remarks>V79からV51のプログラムキークラスへの変換。</remarks>
        public static DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey Convert
            (DRADEVIO.bt.psa.v4.DataObjectV79.Device.Address.CProgramKey source)
        {
            DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey dest
                = new DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CProgramKey();

            dest.SetDefault(true);

            // Transfer takes an object by ref, and dest is read afterwards, so the transfer must
            // write into that same instance rather than replace oDest.
            System.Object oDest = dest;
            CTransferByReflection.Transfer(source, ref oDest, CTransferByReflection.CopyMethod.FieldToProp);
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
