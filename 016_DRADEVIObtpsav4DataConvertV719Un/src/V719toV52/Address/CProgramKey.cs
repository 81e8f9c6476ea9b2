// Written from the V79toV52 copy of this class in DataConvertV79 (020), read as V7.19.
using System;
using DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Address
{
    /// <summary>
    /// プログラムキー短縮先情報クラス
    /// </summary>
    public class CProgramKey
    {
        /// <summary>
        /// データコレクションをコピーする。
        /// </summary>
        /// <param name="sourceList">コピー元データ値</param>
        /// <returns>コピー先データ値</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKeyCollection Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKeyCollection sourceList)
        {
            // Every source entry is converted in order with no filtering, and an empty source
            // gives an empty collection.
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKeyCollection destList =
                new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKeyCollection();

            foreach (DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey item in sourceList)
            {
                destList.Add(Convert(item));
            }

            return destList;
        }

        /// <summary>
        /// データをコピーする。
        /// </summary>
        /// <param name="source">コピー元データ値</param>
        /// <returns>コピー先データ値</returns>
        public static DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKey Convert(
            DRADEVIO.bt.psa.v4.DataObjectV719.Device.Address.CProgramKey source)
        {
            // As in CAbbr.Convert, SetDefault(true) runs first so members the reflection transfer
            // leaves alone keep their default values.
            DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKey dest =
                new DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CProgramKey();

            // プログラムキー短縮先初期化
            dest.SetDefault(true);

            // The object-typed variable is needed because a ref argument must match the parameter
            // type exactly. Only changes made to the object itself show up in the returned dest.
            object temp = dest;

            CTransferByReflection.Transfer(source, ref temp, CTransferByReflection.CopyMethod.FieldToProp);

            // This is assigned after the transfer so the mapped V52 flag wins over anything the
            // transfer wrote to EditFlag.
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V719toV52.Common.CCommon.GetEditFlag(source.EditFlag);

            return dest;
        }
    }
}
